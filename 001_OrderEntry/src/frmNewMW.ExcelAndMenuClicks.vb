' Handles the market watch window's closing, its context-menu commands and its Excel links. On
' close it offers to save changed column or symbol settings, removes itself from the global list
' of open windows, clears the active-window reference and sends a close or remove request to the
' broadcast server by socket or HTTP. For Excel it keeps late-bound sheet and application objects,
' fills a shared script collection keyed as token^exchange^market, and builds pipe-separated paint
' messages from the visible grid cells. Menu handlers place orders, save settings, export the
' window as an XML .mkt file and open charts or corporate reports for the selected row, resolved
' through GetSelectedKeys and GetScriptCode.
Imports VB = Microsoft.VisualBasic
Imports System.Configuration
Imports System.Text
Imports DataForStocks
Imports System.Diagnostics
Imports Utilities
Imports CommonFrontEnd.ViewModel.Touchline
Imports Infrastructure
Imports CommonDialog
Imports RecordSplitter
Imports Constants.General


Partial Public Class frmNewMW
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Name shown in the save prompts on close; this file only reads it.
    ''' </summary>
    Private mstrMarketWatchName As String

    ''' <summary>
    ''' These public strings hold the market watch record's attributes; ExportMarketWatch writes
    ''' each to its own XML element, and mstrID becomes the id on every exported token row. mstrName
    ''' also heads each Excel paint message.
    ''' </summary>
    Public mstrID As String
    Public mstrUSID As String
    Public mstrName As String
    Public mstrSegmentId As String
    Public mstrFormat As String
    Public mstrFIELD1 As String
    Public mstrFIELD2 As String
    Public mstrFIELD3 As String
    Public mstrFIELD4 As String
    Public mstrType As String
    Public mstrAdmin As String
    Public mstrNoOfLegs As String

    ''' <summary>
    ''' Excel objects are typed as Object, so calls on them are late-bound; the setters below only
    ''' keep the passed reference.
    ''' </summary>
    Public mSheet As Object
    Public mExcel As Object

    Private Sub ElementHost1_KeyDown(sender As Object, e As KeyEventArgs) Handles ElementHost1.KeyDown
        Try
        Catch ex As Exception
            Logger.WriteLog("Error ElementHost1_KeyDown")
        End Try
    End Sub

    Private Sub frmNewMW_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
    End Sub

    Private Sub frmNewMW_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try

            Dim strMsg As String
            Dim blnMarketWatchChanged As Boolean
            ' This flag already excludes temporary windows, so for a temporary market watch only
            ' column reordering can raise a prompt.
            blnMarketWatchChanged = MarketWatchVM.hasMarketWatchChanged AndAlso IsTemporaryMarketWatch = False

            If mblnHasColumnReOrdered = True OrElse (blnMarketWatchChanged = True AndAlso IsTemporaryMarketWatch = False) Then
                strMsg = ""
                ' The prompt text picks one of three cases: both changes, columns only, or symbols
                ' only.
                If mblnHasColumnReOrdered = True AndAlso blnMarketWatchChanged = True Then
                    strMsg = "Do  you want to save the column and symbol Settings for MarketWatch - " & mstrMarketWatchName
                ElseIf mblnHasColumnReOrdered = True Then
                    strMsg = "Do  you want to save the column settings for MarketWatch - " & mstrMarketWatchName
                ElseIf blnMarketWatchChanged = True Then
                    strMsg = "Do  you want to save the symbol settings for MarketWatch - " & mstrMarketWatchName
                End If
                ' Any answer other than YES saves nothing, and the window still finishes closing.
                ' When both flags are set, column settings are saved before symbol settings.
                If MyMessage.Show(strMsg, gstrMyTitle, Text, CustomDialogButtons.YES_NO, CustomDialogIcons.QUESTION) = CustomDialogResults.YES Then
                    If mblnHasColumnReOrdered = True AndAlso blnMarketWatchChanged = True Then
                        SaveScreenSettings(False, True)
                        SaveSymbolSettings(False)
                    ElseIf mblnHasColumnReOrdered = True Then
                        SaveScreenSettings(False, True)
                    ElseIf blnMarketWatchChanged = True Then
                        SaveSymbolSettings(False)
                    End If
                End If
            End If

            ' Removes the first loaded entry carrying this window's market watch id. Exit For is
            ' needed because RemoveAt shifts the later items, so the loop bound and indexes would
            ' no longer match the list.
            For marketWatchCount As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(marketWatchCount) Is Nothing Then
                    If gfrmMarketWatch.Item(marketWatchCount).MarketWatchId = mlngMarketWatchId AndAlso gfrmMarketWatch.Item(marketWatchCount).Loaded Then
                        gfrmMarketWatch.Item(marketWatchCount) = Nothing
                        gfrmMarketWatch.RemoveAt(marketWatchCount)
                        gintNoOfMWOpen -= 1
                        Exit For
                    End If
                End If
            Next
            'reset active MW
            If (Not gfrmActiveMarketWatch Is Nothing) AndAlso (Me.Handle.GetHashCode = gfrmActiveMarketWatch.Handle.GetHashCode) Then
                ' Cleared only when the global reference points at this form, compared by the hash
                ' of the window handle.
                gfrmActiveMarketWatch = Nothing
            End If
            ' Sent last, after the window is out of the global list, whether or not a save was
            ' offered.
            SendCloseBroadcastMsg()
        Catch ex As Exception
            Logger.WriteLog("Error frmNewMW_Closed" & ex.StackTrace & ex.Message)
        End Try
    End Sub

    Public Sub setExcelWorkSheet(ByRef pSheet As Object)
        mSheet = pSheet
    End Sub

    Public Function getExcelWorkSheet() As Object
        Return mSheet
    End Function

    Public Sub setExcelApplication(ByRef pExcel As Object)
        mExcel = pExcel
    End Sub

    Public Function getExcelApplication() As Object
        Return mExcel
    End Function


    ''' <summary>
    ''' Maps each grid row to its script object in the shared gdctIsctiptExcelColl collection, keyed
    ''' by token, exchange id and market id joined with ^.
    ''' </summary>
    Private Sub FillExcelScriptCollection()
        Try
            For Each row As CommonFrontEnd.Model.MarketWatchModel In mainWindow.dataGridViewInVM.Items
                ' Example: token 1234 on exchange id 1 and market id 2 gives the key "1234^1^2".
                Dim strKey As String = row.Token & "^" & gobjUtilityEMS.GetExchangeId(row.Exchange0) & "^" & gobjUtilityEMS.GetMarketId(row.Market0)

                If Not String.IsNullOrEmpty(row.ToString) Then
                    Dim arrCurrentSelectedKeys() As String = strKey.ToString.Split("^")

                    Dim objIScript As IScript = Nothing

                    ' Splitting gives three parts unless the token itself contains ^; in that case
                    ' no lookup is made and the row adds nothing.
                    If arrCurrentSelectedKeys.Length = 3 Then

                        ' The flag selects the SQL-backed script lookup over the default one; both
                        ' take exchange id, token and market id in that order.
                        If gblnZALROROSelf = True OrElse gblnZALROROSelf = True Then
                            objIScript = gobjUtilitySQLScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(row.Exchange0).ToString), CLng(row.Token), CInt(gobjUtilityEMS.GetMarketId(row.Market0)))
                        Else
                            objIScript = gobjUtilityScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(row.Exchange0).ToString), CLng(row.Token), CInt(gobjUtilityEMS.GetMarketId(row.Market0)))

                        End If
                    End If

                    If Not objIScript Is Nothing Then
                        ' When the shared collection is Nothing the scripts are not stored. An
                        ' existing key is overwritten, so the latest script object wins.
                        If Not gdctIsctiptExcelColl Is Nothing Then
                            If gdctIsctiptExcelColl.ContainsKey(strKey.ToString) Then
                                gdctIsctiptExcelColl(strKey.ToString) = objIScript
                            Else
                                gdctIsctiptExcelColl.Add(strKey.ToString, objIScript)
                            End If
                        End If
                    End If
                End If

            Next
        Catch ex As Exception
            Logger.WriteLog("Error While FillExcelScriptCollection : " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Loads four Boolean switches from the application settings. A missing key or a non-Boolean
    ''' value throws and is logged; switches read before it keep their new values and those after it
    ''' keep their old ones.
    ''' </summary>
    Private Sub ReadExcelConfigration()
        Try
            Dim objAppsetting As New AppSettingsReader
            gblnOpenExcelOrderBook = objAppsetting.GetValue("IsOrderBookOpen", GetType(Boolean))
            gblnOpenExcelTradeBook = objAppsetting.GetValue("IsTradeBookOpen", GetType(Boolean))
            gblnOpenExcelNetPosition = objAppsetting.GetValue("IsNetPositionOpen", GetType(Boolean))
            gblnOpenExcelMBP = objAppsetting.GetValue("IsMBPOpen", GetType(Boolean))

        Catch ex As Exception
            Logger.WriteLog("Error While Reading Excel Configtation : " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Kills every process named EXCEL whose main window title is empty, that is each Excel
    ''' instance with no titled main window, whoever started it.
    ''' </summary>
    Private Sub KillUnusedExcelInstances()

        Dim objReportProcesses As Process() = Process.GetProcessesByName("EXCEL")

        For Each objProcess As Process In objReportProcesses
            If objProcess.MainWindowTitle = "" Then

                objProcess.Kill()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds one pipe-separated paint message for a scrip's grid row: the fixed code 610, this
    ''' window's name, the Excel row number, then a "column,value,flag" group for each visible
    ''' column. On any error the text built so far is returned, which can be empty.
    ''' </summary>
    Public Function GetPaintExcelMessage(ByVal objScripDetails As BroadcastReceiver.ScripDetails) As String
        Dim blnIsUptick As Boolean = False
        Dim shtRowIndex As Int16 = 0
        Dim shtColIndex As Int16 = 0
        Dim objStringBuilder As New StringBuilder
        Dim intCount As Integer = 0
        Try

            ' The scrip code is looked up in mHashExcelScripCode to get the row index, which
            ' serves both as the grid item index and as the base of the Excel row.
            intCount = mHashExcelScripCode.Item(objScripDetails.ScriptCode_ZalvitroToken_NseToken.ToString)
            shtRowIndex = CShort(intCount)
            objStringBuilder.Append("610")
            objStringBuilder.Append("|")
            objStringBuilder.Append(Me.mstrName)
            objStringBuilder.Append("|")
            ' Worked example: row index 0 is written as row 2, and a visible column with
            ' DisplayIndex 3 as column 4, giving "610|name|2|4,value,flag".
            objStringBuilder.Append(shtRowIndex + 2)

            'it seems headers in excel start from 1st row, for which 1 is added to the headerIndex
            'also 1 row is consumed by column names, so considing 0 is rowno for symbols & for that 2 is added to symbolIndex
            Dim gridExcel As System.Windows.Controls.DataGrid
            gridExcel = mainWindow.objMKtWatchVM.dataGrid
            ' Columns are walked in collection order, but the written position comes from
            ' DisplayIndex, so after the user reorders columns each value still lands at its
            ' displayed position.
            For shtColCount As Int16 = 0 To gridExcel.Columns.Count() - 1
                If gridExcel.Columns.Item(shtColCount).Visibility = Windows.Visibility.Visible Then
                    shtColIndex = gridExcel.Columns.Item(shtColCount).DisplayIndex
                    Dim strSortMemberPath As String = gridExcel.Columns.Item(shtColCount).SortMemberPath
                    objStringBuilder.Append("|")
                    objStringBuilder.Append(shtColIndex + 1)
                    objStringBuilder.Append(",")
                    Dim row As CommonFrontEnd.Model.MarketWatchModel = gridExcel.Items(shtRowIndex)
                    ' CallByName reads, at run time, the row property named by the column's
                    ' SortMemberPath; a path that is not a property of the row throws and ends the
                    ' message there.
                    objStringBuilder.Append(CallByName(row, strSortMemberPath, CallType.Get).ToString)
                    objStringBuilder.Append(",")

                    ' The flag is 4 when the cell shows the uptrend flash brush, 3 for the
                    ' downtrend brush, and 1 otherwise, including when GetCell gives Nothing.
                    ' Brushes are compared by their string form.
                    Dim dg As System.Windows.Controls.DataGridCell = DataGridHelper.GetCell(gridExcel, shtRowIndex, shtColCount)
                    If Not dg Is Nothing AndAlso dg.Background.ToString() = CommonFrontEnd.Model.MarketWatchModel.UptrendFlash.ToString() Then
                        objStringBuilder.Append(4)
                    ElseIf Not dg Is Nothing AndAlso dg.Background.ToString() = CommonFrontEnd.Model.MarketWatchModel.DowntrendFlash.ToString() Then
                        objStringBuilder.Append(3)
                    Else
                        objStringBuilder.Append(1)
                    End If
                End If
            Next

        Catch ex As Exception
            Logger.WriteLog("Error while generating message for Excel Paint Tick in GetPaintExcelMessage " & ex.Message)
        End Try

        Return objStringBuilder.ToString

    End Function

    Private Sub mntAddBlankRow_Click(sender As Object, e As EventArgs) Handles mntAddBlankRow.Click
        AddBlankRow(True)
    End Sub

    Private Sub mntBuy_Click(sender As Object, e As EventArgs) Handles mntBuy.Click
        ' Buy and Sell differ only in the side constant; both pass the equity market value and
        ' False.
        gfrmMDIMain.PlaceOrderForScrips(BUY_VALUE, MKT_EQUITY_VALUE, False)
    End Sub

    Private Sub mntSell_Click(sender As Object, e As EventArgs) Handles mntSell.Click
        gfrmMDIMain.PlaceOrderForScrips(SELL_VALUE, MKT_EQUITY_VALUE, False)
    End Sub

    Private Sub mntMBP_Click(sender As Object, e As EventArgs) Handles mntMBP.Click
        gfrmMDIMain.ShowMarketByPrice(Nothing)
    End Sub

    Private Sub mntSaveScreenSettings_Click(sender As Object, e As EventArgs)
        Try
            ' Temporary market watches are never saved; the click then does nothing and shows no
            ' message.
            If IsTemporaryMarketWatch = False Then
                SaveScreenSettings(False, True)
                Call MyMessage.Show("Column Profile in MarketWatch Saved", gstrMyTitle, Text, CustomDialogIcons.INFO)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in mntSaveScreenSettings_Click:" & ex.StackTrace & ex.Message)
        End Try

    End Sub

    Private Sub mntSaveSymbolSettings_Click(sender As Object, e As EventArgs)
        Try
            If IsTemporaryMarketWatch = False Then
                SaveSymbolSettings(True)
                Call MyMessage.Show("Symbol Setting in MarketWatch Saved", gstrMyTitle, Text, CustomDialogIcons.INFO)
                ' Clearing the changed flag stops the close handler from asking again about
                ' symbols that were just saved.
                MarketWatchVM.hasMarketWatchChanged = False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in mntSaveSymbolSettings_Click:" & ex.StackTrace & ex.Message)
        End Try

    End Sub

    Private Sub mntExportAsCSV_Click(sender As Object, e As EventArgs)
        OpenMWInExcelAPI(False)
    End Sub

    Private Sub mntClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks the broadcast server to stop sending data for this window. The command is CLOSE when
    ''' direct broadcast is configured and REMOVE otherwise, followed by user id, login key value
    ''' and the market watch id, all joined with pipes.
    ''' </summary>
    Friend Sub SendCloseBroadcastMsg(Optional ByVal plngMarketWatchID As Long = -1)

        Dim strMessage As String

        Dim alnKeys As New ArrayList
        Dim alnValues As New ArrayList

        Dim strMarketWatchIDs As String
        ' The Long id is converted implicitly to its decimal text.
        strMarketWatchIDs = mlngMarketWatchId

        If gblnDirectBroadcastConfigured Then
            strMessage = "CLOSE|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strMarketWatchIDs
        Else
            strMessage = "REMOVE|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strMarketWatchIDs
        End If

        ' Without HTTP the text goes straight over the socket; with HTTP it is wrapped as a
        ' single-message proxy request to the broadcast servlet.
        If gblnConnectOnHTTP = False Then
            SendMessagesOverSocket(strMessage)
        Else

            Dim objDataForStocks As DataForStocks.GetDataForStocks
            objDataForStocks = GetNewDataForStocksObject()

            ' Keys and values are parallel lists, so each Add to one must be matched by an Add to
            ' the other in the same order; MESSAGECOUNT 1 matches the single MESSAGE0 entry.
            alnKeys.Add("MODE")
            alnValues.Add("PROXY")

            alnKeys.Add("MESSAGECOUNT")
            alnValues.Add("1")

            alnKeys.Add("MESSAGE0")
            alnValues.Add(strMessage)

            alnKeys.Add(gobjUtilityConnParameters.LoginKeyName)
            alnValues.Add(gobjUtilityConnParameters.LoginKeyValue)

            alnKeys.Add(gobjUtilityConnParameters.ThickClientParameter)
            alnValues.Add(gobjUtilityConnParameters.ThickClientValue)

            'GetDataFromServer-no need to take callback
            objDataForStocks.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, alnKeys.ToArray(GetType(String)), alnValues.ToArray(GetType(String)), False, Nothing)
        End If

        ' The shared scrip-details dictionary is cleared on every call, whichever transport
        ' carried the message.
        BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Clear()

    End Sub

    Private Sub mntChart_Click(sender As Object, e As EventArgs) Handles mntChart.Click

        ' When no key comes back nothing opens; otherwise the full token^exchange^market key goes
        ' to the chart window.
        Dim strKey As String = GetSelectedKeys()

        If Not strKey Is Nothing Then
            Dim arrCurrentSelectedKeys() As String = strKey.Split("^")
            OpenChartWindow(strKey)
        End If

    End Sub

    ''' <summary>
    ''' Procedure to Export MarketWatch
    ''' </summary>

    Private Sub mntExportMarketWatch_Click(sender As Object, e As EventArgs) Handles mntExportMarketWatch.Click

        ' FilterIndex 2 preselects All files; the chosen name is passed on and .mkt is appended to
        ' it during export.
        Dim objSaveFileDialog As New SaveFileDialog

        objSaveFileDialog.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        objSaveFileDialog.FilterIndex = 2
        objSaveFileDialog.RestoreDirectory = True

        If objSaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim objFileInfo As New System.IO.FileInfo(objSaveFileDialog.FileName)
            ExportMarketWatch(objFileInfo)
        End If
    End Sub

    ''' <summary>
    ''' Writes the market watch as an indented XML document with three sections: the header
    ''' attributes, one MarketField per visible column found in mHashMWCols, and one
    ''' MarketWatchToken per grid row. Each section has its own Try, so an error there is logged and
    ''' writing moves on to the next section.
    ''' </summary>
    Private Sub ExportMarketWatch(pstrFileInfo As IO.FileInfo)

        Dim strUserPath As String
        strUserPath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\"
        Dim strFormulaColl As New Hashtable

        ' The extension is appended, not replaced: choosing report.txt writes report.txt.mkt.
        Dim strExportFileName = pstrFileInfo.FullName & ".mkt"

        Try
            ' An old file is deleted first; a failed delete is only logged and the create below is
            ' still attempted.
            If System.IO.File.Exists(strExportFileName) Then
                System.IO.File.Delete(strExportFileName)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in File Deletion : " & ex.Message)
        End Try

        Dim objXmlWriterSettings As Xml.XmlWriterSettings
        Try
            objXmlWriterSettings = New Xml.XmlWriterSettings
            objXmlWriterSettings.Indent = True

            Using writer As Xml.XmlWriter = Xml.XmlWriter.Create(strExportFileName, objXmlWriterSettings)
                Try
                    writer.WriteStartDocument()

                    writer.WriteStartElement("MarketWatch")

                    writer.WriteElementString("MWUSID", mstrUSID)
                    writer.WriteElementString("MWName", mstrName)
                    writer.WriteElementString("MWSegmentId", mstrSegmentId)
                    writer.WriteElementString("MWFormat", mstrFormat)
                    writer.WriteElementString("MWNoOfLegs", mstrNoOfLegs)
                    writer.WriteElementString("MWType", mstrType)
                    ' An empty admin value is written as N.
                    If mstrAdmin = "" Then
                        writer.WriteElementString("MWAdmin", "N")
                    Else
                        writer.WriteElementString("MWAdmin", mstrAdmin)
                    End If
                    writer.WriteElementString("MWFIELD1", mstrFIELD1)
                    writer.WriteElementString("MWFIELD2", mstrFIELD2)
                    writer.WriteElementString("MWFIELD3", mstrFIELD3)
                    writer.WriteElementString("MWFIELD4", mstrFIELD4)
                    writer.WriteElementString("MWROWSTATE", "")

                    ' This counts every entry in mHashMWCols, which can differ from the number of
                    ' MarketField elements, since only visible columns with a matching entry are
                    ' written.
                    writer.WriteElementString("numberofmarketwatchfields", mHashMWCols.Count.ToString())


                Catch ex As Exception
                    Logger.WriteLog("Error while generating marketwatchInfo : " & ex.Message)
                End Try

                Try
                    writer.WriteStartElement("MarketFields") 'MarketFields

                    For shtColCount As Int16 = 0 To mainWindow.dataGridViewInVM.Columns.Count - 1
                        If mainWindow.dataGridViewInVM.Columns.Item(shtColCount).Visibility = Windows.Visibility.Visible Then

                            ' The lookup key is the column Header. An unmatched header gives
                            ' Nothing, and that column is skipped.
                            Dim objMWCol As MultiLegMW.MWColumn = mHashMWCols.Item(mainWindow.dataGridViewInVM.Columns.Item(shtColCount).Header)
                            If objMWCol Is Nothing Then Continue For

                            writer.WriteStartElement("MarketField") 'marketwatchfield

                            writer.WriteElementString("MWFFieldId", objMWCol.FieldID)
                            writer.WriteElementString("MWFLegId", objMWCol.LegID)

                            ' MWFFMId is the formula id matched by the trimmed formula text, or 0
                            ' when the column has no formula, the list is empty or the text is not
                            ' in it.
                            If objMWCol.FormulaText.Trim.Length > 0 Then
                                ' The formula list is fetched from the server only when the first
                                ' column with formula text is reached; if that fetch leaves it
                                ' empty, each later formula column fetches again.
                                If strFormulaColl Is Nothing OrElse strFormulaColl.Count = 0 Then
                                    GetFormulaCollection(strFormulaColl)
                                End If

                                If strFormulaColl IsNot Nothing AndAlso strFormulaColl.Count > 0 Then
                                    Dim strFormulaID As String = strFormulaColl.Item(objMWCol.FormulaText.Trim)
                                    If Not String.IsNullOrWhiteSpace(strFormulaID) Then
                                        writer.WriteElementString("MWFFMId", strFormulaID)
                                    Else
                                        writer.WriteElementString("MWFFMId", 0)
                                    End If
                                Else
                                    writer.WriteElementString("MWFFMId", 0)
                                End If
                            Else
                                writer.WriteElementString("MWFFMId", 0)
                            End If

                            writer.WriteElementString("MWFPosition", objMWCol.Position)
                            writer.WriteElementString("MWFFIELD1", "")
                            writer.WriteElementString("MWFFIELD2", "")
                            writer.WriteElementString("MWFFIELD3", "")
                            writer.WriteElementString("MWFFIELD4", "")
                            writer.WriteElementString("MWFROWSTATE", "")

                            writer.WriteEndElement() 'marketwatchfield
                        End If
                    Next

                    writer.WriteEndElement() 'MarketFields
                Catch ex As Exception
                    Logger.WriteLog("Error while generating marketwatchColumnInfo : " & ex.Message)
                End Try

                Try
                    writer.WriteStartElement("MarketWatchTokens") 'marketwatchtokens

                    ' Rows whose ToString is empty are skipped. The symbol and contract fields are
                    ' written empty, so a row is identified only by segment, exchange id and
                    ' token.
                    For Each row As CommonFrontEnd.Model.MarketWatchModel In mainWindow.dataGridViewInVM.Items
                        If Not String.IsNullOrEmpty(row.ToString) Then
                            writer.WriteStartElement("MarketWatchToken")

                            writer.WriteElementString("MWTMWID", mstrID)
                            writer.WriteElementString("MWTSegmentId", gobjUtilityEMS.GetMarketId(row.Market0).ToString)
                            writer.WriteElementString("MWTEXID", gobjUtilityEMS.GetExchangeId(row.Exchange0).ToString)
                            writer.WriteElementString("MWTToken", row.Token)
                            writer.WriteElementString("SCSymbol", "")
                            writer.WriteElementString("SCSeries", "")
                            writer.WriteElementString("NCNInstrumentName", "")
                            writer.WriteElementString("NCNExpiryDate", "")
                            writer.WriteElementString("NCNStrikePrice", "")
                            writer.WriteElementString("NCNOptionType", "")

                            writer.WriteElementString("MWTRowNo", row.Index)

                            writer.WriteEndElement()   'marketwatchtoken
                        End If
                    Next

                    writer.WriteEndElement() 'marketwatchtokens
                Catch ex As Exception
                    Logger.WriteLog("Error while generating marketwatchRowInfo : " & ex.Message)
                End Try
                ' The root element is closed outside the section Try blocks, so this step runs
                ' after any logged section error.
                writer.WriteEndElement() 'marketwatch

                writer.WriteEndDocument()
            End Using

        Catch ex As Exception
            Logger.WriteLog("Error in File Create and write : " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Fills the given table with formula text mapped to formula id for the logged-in user,
    ''' creating the table when it is Nothing and clearing it otherwise.
    ''' </summary>
    Private Sub GetFormulaCollection(ByRef pobjFormulaCollection As Hashtable)

        Dim strParamName(4) As String
        Dim strParamValue(4) As String

        Try

            strParamName(0) = Constants.Formula.f_Name
            strParamName(1) = Constants.Formula.f_UsBackOfficeid

            strParamValue(0) = ""
            strParamValue(1) = gobjUtilityLoginDetails.UserLoginId

            ' The name parameter is sent empty and the back-office id is set to the user's login
            ' id; the other array slots stay Nothing.
            Dim strCSVData As String = modMDI.GetDataFromServer(Constants.UserConstants.URL_LIST_Formula, strParamName, strParamValue, False, Nothing, False, "")

            ' Square brackets are removed from the whole reply before it is parsed into records.
            Dim objRecordHelper As New RecordHelper(strCSVData.Replace("[", "").Replace("]", ""))

            ' Field (0,0) must be 0 for the table to be touched; any other status leaves it
            ' unchanged, and a non-numeric one throws and is logged.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
                If pobjFormulaCollection Is Nothing Then
                    pobjFormulaCollection = New Hashtable
                Else
                    pobjFormulaCollection.Clear()
                End If
                ' Data records start at row 5 and field (0,2) gives their count, so a count of 3
                ' reads rows 5, 6 and 7. A formula text seen before keeps its first id.
                For intCount As Integer = 5 To CDbl(objRecordHelper.getField(0, 2)) + 4
                    If Not pobjFormulaCollection.Contains(objRecordHelper.getFieldByName(intCount, "Formula", 1)) Then
                        pobjFormulaCollection.Add(objRecordHelper.getFieldByName(intCount, "Formula", 1), objRecordHelper.getFieldByName(intCount, "ID", 1))
                    End If
                Next

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetFormulaCollection . " & ex.Message)
        End Try

    End Sub

    Private Sub mntAnnouncements_Click(sender As Object, e As EventArgs)
        Dim intExchId As Integer
        ' GetScriptCode fills the exchange id through ByRef; an empty result means no report is
        ' opened.
        Dim symbol As String = GetScriptCode(intExchId)
        If String.IsNullOrEmpty(symbol) Then Exit Sub
        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Announcements", intExchId, symbol, ""), "")
    End Sub

    ''' <summary>
    ''' Key parts are token, exchange and market, in that order. For ZALVITRO this returns the token: a
    ''' SecurityBase token normally, or an SLBContract token for the SLB market. For NSE it returns
    ''' the symbol, and for any other exchange it returns an empty string.
    ''' </summary>
    Private Function GetScriptCode(ByRef pintExchangeId As Integer) As String
        Try

            If mainWindow.dataGridViewInVM.SelectedItem IsNot Nothing Then
                Dim strKey As String = GetSelectedKeys()
                If Not strKey Is Nothing Then
                    Dim arrCurrentSelectedKeys() As String = strKey.Split("^")

                    ' The exchange id is set before the exchange check, so the caller receives it
                    ' even when an empty string is returned.
                    pintExchangeId = arrCurrentSelectedKeys(1)
                    If arrCurrentSelectedKeys(1) = EX_ZALVITRO_VALUE Then
                        If arrCurrentSelectedKeys(2) <> MKT_SLB_VALUE Then
                            Dim objIScript As SecurityBase = CType(gobjUtilityScript.GetScript(CInt(arrCurrentSelectedKeys(1)), CLng(arrCurrentSelectedKeys(0)), CInt(arrCurrentSelectedKeys(2))), SecurityBase)
                            Return objIScript.Token
                        Else
                            Dim objSLBContract As SLBContract = CType(gobjUtilityScript.GetScript(CInt(arrCurrentSelectedKeys(1)), CLng(arrCurrentSelectedKeys(0)), CInt(arrCurrentSelectedKeys(2))), SLBContract)
                            Return objSLBContract.Token
                        End If

                    ElseIf arrCurrentSelectedKeys(1) = EX_NSE_VALUE Then
                        Dim objIScript As SecurityBase = CType(gobjUtilityScript.GetScript(CInt(arrCurrentSelectedKeys(1)), CLng(arrCurrentSelectedKeys(0)), CInt(arrCurrentSelectedKeys(2))), SecurityBase)
                        Return objIScript.Symbol
                    Else
                        Return String.Empty
                    End If
                Else
                    Return String.Empty
                End If
            Else
                Return String.Empty
            End If
        Catch
            ' Any exception, such as a failed cast or a script lookup that gives Nothing, returns
            ' an empty string instead of reaching the caller.
            Return String.Empty
        End Try
    End Function

    Private Sub mntBoardMeetings_Click(sender As Object, e As EventArgs)
        Dim intExchId As Integer
        Dim symbol As String = GetScriptCode(intExchId)
        If String.IsNullOrEmpty(symbol) Then Exit Sub
        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Board Meetigs", intExchId, symbol, ""), "")
    End Sub

    Private Sub mntShareholdingpattern_Click(sender As Object, e As EventArgs)
        Dim intExchId As Integer
        Dim symbol As String = GetScriptCode(intExchId)
        If String.IsNullOrEmpty(symbol) Then Exit Sub
        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Shareholding Pattern", intExchId, symbol, ""), "")
    End Sub

    Private Sub mntFinancialResults_Click(sender As Object, e As EventArgs)
        Dim intExchId As Integer
        Dim symbol As String = GetScriptCode(intExchId)
        If String.IsNullOrEmpty(symbol) Then Exit Sub
        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Financial Results", intExchId, symbol, ""), "")
    End Sub

    Private Sub mntCompanyAddress_Click(sender As Object, e As EventArgs)

        Dim intExchId As Integer
        Dim symbol As String = GetScriptCode(intExchId)

        If String.IsNullOrEmpty(symbol) Then Exit Sub

        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Company Address", intExchId, symbol, ""), "")
    End Sub

    Private Sub mntTechnicalReports_Click(sender As Object, e As EventArgs)
        Dim strKey As String = GetSelectedKeys()

        If Not strKey Is Nothing Then
            Dim arrCurrentSelectedKeys() As String = strKey.Split("^")
            Dim objIScript As SecurityBase
            ' Only ZALVITRO non-SLB scrips open a technical report. SLB and other exchanges show "No
            ' Data Found", and a script that is not found shows nothing.
            If arrCurrentSelectedKeys(1) = EX_ZALVITRO_VALUE Then
                If arrCurrentSelectedKeys(2) = MKT_SLB_VALUE Then
                    MessageBox_Show(Me, "No Data Found", gstrMyTitle, Text, MessageBoxIcon.Information)
                Else
                    objIScript = CType(gobjUtilityScript.GetScript(CInt(arrCurrentSelectedKeys(1)), CLng(arrCurrentSelectedKeys(0)), CInt(arrCurrentSelectedKeys(2))), SecurityBase)
                    ' Unlike the other corporate reports, this one passes the full selected key to
                    ' the link and the symbol to OpenWebReport as its second argument.
                    If Not objIScript Is Nothing Then OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Technical Report", arrCurrentSelectedKeys(1), objIScript.Symbol, strKey), objIScript.Symbol)
                End If
            Else
                MessageBox_Show(Me, "No Data Found", gstrMyTitle, Text, MessageBoxIcon.Information)
            End If
        End If


    End Sub

    Private Sub mntViewMarketMovement_Click(sender As Object, e As EventArgs) Handles mntViewMarketMovement.Click
        ' Nothing happens when the main MDI form is not set.
        If Not gfrmMDIMain Is Nothing Then gfrmMDIMain.ShowMarketMovement(Nothing)
    End Sub

End Class

' Context-menu handlers for the multi-leg market watch form: opening linked order, trade and
' net-position views, setting which menu items show, saving the layout as XML, starting export
' threads and adding the next month's expiry for the selected row. The three book handlers reuse a
' form registered in KeyMaps.Maps.Forms, or have Maps.MenuHandler create it, then fill in its
' symbol filters from Maps before showing it. If the form has an owner of any type other than
' frmMultipleMW, they pass the request to frmMasters instead. SaveLayoutFile reads mobjMWHelper,
' 퀭().MW_Columns_Array and ConstructTokensFromControl, and fetches formula ids from the server
' only when a column carries formula text.
Imports System.Threading
Imports MultiLegMW
Imports Constants
Imports Constants.General
Imports ZALRORO.LocalMarketWatch
Imports System.Xml
Imports Utilities
Imports CommonDialog
Imports Infrastructure
Imports KeyMaps

Partial Public Class frmMultiLegMW_1
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Members and Properties"

    ''' <summary>
    ''' The popup, layout-export and next-month handlers read leg counts, header values and the
    ''' selected legs key from this helper without checking it, so it must be assigned before the
    ''' context menu can be used.
    ''' </summary>
    Private mobjMWHelper As MultiLegMW.MarketWatchHelper
    Private 퀁퀝 As Boolean
    Private 퀁큏 As Boolean

#End Region

#Region "Popup Handlers"
    ''' <summary>
    ''' Reuses the order list form registered under Moguls.GetSearch() if one exists; otherwise
    ''' OpenOrderList is expected to create and register it, and the lookup right after depends on
    ''' that. Any exception is caught and logged, and the cursor is still reset below.
    ''' </summary>
    Private Sub mnuOrderBook_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor = Cursors.WaitCursor
        Try
            ' An owner that is Nothing or a frmMultipleMW keeps the work local; any other owner
            ' type sends the symbol details to frmMasters.OpenOrd.
            If IsNothing(SetMultiFrmOnwer) OrElse SetMultiFrmOnwer.GetType() Is GetType(frmMultipleMW) Then
                Dim OpenForm As frmListOrders
                If Not KeyMaps.Maps.Forms Is Nothing AndAlso KeyMaps.Maps.Forms.Count > 0 AndAlso KeyMaps.Maps.Forms.ContainsKey(Moguls.GetSearch()) Then
                    OpenForm = KeyMaps.Maps.Forms(Moguls.GetSearch)
                Else
                    Maps.MenuHandler.OpenOrderList(Nothing)
                    OpenForm = KeyMaps.Maps.Forms(Moguls.GetSearch)
                End If


                ' Called before the Set* properties so the filters assigned below are the last
                ' values written before ListOrder runs.
                OpenForm.RefreshControls()
                ' Segment id 1 filters by SymbolName and Series. Every other segment filters by
                ' Symbol and InstrumentName, and MKT_SLB_VALUE also sets the exchange. For
                ' example, with MktSegmentId = 1 the form gets Maps.SymbolName, not Maps.Symbol.
                If Maps.MktSegmentId = 1 Then
                    OpenForm.SetSymbol = Maps.SymbolName
                    OpenForm.SetSeries = Maps.Series
                Else
                    OpenForm.SetSymbol = Maps.Symbol
                    OpenForm.SetInstrumentName = Maps.InstrumentName
                    If Maps.MktSegmentId = MKT_SLB_VALUE Then
                        OpenForm.SetExchange = Maps.ExchangeName
                    End If
                End If
                ' Reloads the list with the filters just set; every other filter argument is left
                ' blank.
                OpenForm.ListOrder(True, True, True, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Nothing)
                OpenForm.Focus()

                ' Both branches bring the form to the front and activate it; only a hidden form
                ' has Visible set first.
                If OpenForm.Visible = False Then
                    OpenForm.Opacity = 100
                    OpenForm.Visible = True
                    OpenForm.BringToFront()
                    OpenForm.Activate()
                Else
                    OpenForm.Opacity = 100
                    OpenForm.BringToFront()
                    OpenForm.Activate()
                End If
                OpenForm.Visible = True
            Else
                frmMasters.OpenOrd(Moguls.GetSearch, Maps.SymbolName, Maps.Series, Maps.Symbol, Maps.InstrumentName)
            End If
        Catch ex As System.Exception
            Logger.WriteLog(ExceptionMessages.frmAURTS_ExceptionMessage_48 + ex.Message.ToString())
        End Try
        ' Reached whether or not the Try failed, because the Catch handles every exception and
        ' does not rethrow.
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow as mnuOrderBook_Click, but it skips the refresh and the FindTrade query when the
    ''' trade form already shows this symbol across all exchanges (EX_ALL). blnFind records that
    ''' case.
    ''' </summary>
    Private Sub mnuTradeBook_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor = Cursors.WaitCursor
        Try
            If IsNothing(SetMultiFrmOnwer) OrElse SetMultiFrmOnwer.GetType() Is GetType(frmMultipleMW) Then
                Dim blnFind As Boolean = False
                Dim OpenForm As frmListTrades
                If Not KeyMaps.Maps.Forms Is Nothing AndAlso KeyMaps.Maps.Forms.Count > 0 AndAlso KeyMaps.Maps.Forms.ContainsKey(Moguls.GetTrade) Then
                    OpenForm = KeyMaps.Maps.Forms(Moguls.GetTrade)
                Else
                    Maps.MenuHandler.OpenTradeBook(Nothing)
                    OpenForm = KeyMaps.Maps.Forms(Moguls.GetTrade)
                End If

                ' Segment 1 counts as a match when SymbolName equals the form's current symbol.
                ' For example, if both are the same and GetExchange is EX_ALL, the existing
                ' results are shown again without a query.
                If Maps.MktSegmentId = 1 Then
                    If Maps.SymbolName = OpenForm.GetSymbol AndAlso OpenForm.GetExchange = EX_ALL Then
                        blnFind = True
                    End If
                    If Not blnFind Then
                        OpenForm.RefreshControls()
                        OpenForm.SetSymbol = Maps.SymbolName
                        OpenForm.SetSeries = Maps.Series
                    End If
                Else
                    ' A MKT_SLB_VALUE segment never counts as a match, so it is always refreshed
                    ' and given the exchange filter.
                    If Maps.MktSegmentId <> MKT_SLB_VALUE AndAlso Maps.Symbol = OpenForm.GetSymbol AndAlso OpenForm.GetExchange = EX_ALL Then
                        blnFind = True
                    End If
                    If Not blnFind Then
                        OpenForm.RefreshControls()
                        OpenForm.SetSymbol = Maps.Symbol
                        OpenForm.SetInstrumentName = Maps.InstrumentName
                        If Maps.MktSegmentId = MKT_SLB_VALUE Then
                            OpenForm.SetExchange = Maps.ExchangeName
                        End If
                    End If
                End If
                If blnFind = False Then
                    OpenForm.FindTrade(True, True, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Nothing)
                End If
                ' Show is needed here because a reused form may have been hidden; the visibility
                ' block below then brings it forward.
                OpenForm.Show()
                OpenForm.Focus()

                If OpenForm.Visible = False Then
                    OpenForm.Opacity = 100
                    OpenForm.Visible = True
                    OpenForm.BringToFront()
                    OpenForm.Activate()
                Else
                    OpenForm.Opacity = 100
                    OpenForm.BringToFront()
                    OpenForm.Activate()
                End If
                OpenForm.Visible = True
            Else
                frmMasters.OpenTrd(Moguls.GetTrade, Maps.SymbolName, Maps.Series, Maps.Symbol, Maps.InstrumentName)
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.ToString())
        End Try
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' The net-position form is stored and looked up under Moguls.GetAddressBook. Unlike the trade
    ''' book, it is always refreshed and requeried.
    ''' </summary>
    Private Sub mnuNetPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor = Cursors.WaitCursor
        Try
            If IsNothing(SetMultiFrmOnwer) OrElse SetMultiFrmOnwer.GetType() Is GetType(frmMultipleMW) Then

                Dim OpenForm As frmListNetPosition

                ' If the key is missing, OpenNetPosition is relied on to register the form before
                ' the lookup on the next line.
                If Not KeyMaps.Maps.Forms Is Nothing AndAlso KeyMaps.Maps.Forms.Count > 0 AndAlso KeyMaps.Maps.Forms.ContainsKey(Moguls.GetAddressBook) Then
                    OpenForm = KeyMaps.Maps.Forms(Moguls.GetAddressBook)
                Else
                    Maps.MenuHandler.OpenNetPosition(Nothing)
                    OpenForm = KeyMaps.Maps.Forms(Moguls.GetAddressBook)
                End If
                OpenForm.RefreshControls()
                If Maps.MktSegmentId = 1 Then
                    OpenForm.SetSymbol = Maps.SymbolName
                    OpenForm.SetSeries = Maps.Series
                Else
                    OpenForm.SetSymbol = Maps.Symbol
                    OpenForm.SetInstrumentName = Maps.InstrumentName
                    If Maps.MktSegmentId = MKT_SLB_VALUE Then
                        OpenForm.SetExchange = Maps.ExchangeName
                    End If
                End If
                ' Requeries with the symbol filters just set; the other arguments are blank or
                ' Nothing.
                OpenForm.ListNetPositions(True, True, True, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Moguls.C_BLANK_VALUE, Nothing, Moguls.C_BLANK_VALUE)

                If OpenForm.Visible = False Then
                    OpenForm.Opacity = 100
                    OpenForm.Visible = True
                    OpenForm.BringToFront()
                    OpenForm.Activate()
                Else
                    OpenForm.Opacity = 100
                    OpenForm.BringToFront()
                    OpenForm.Activate()
                End If
                ' Focus is given after activation, the reverse of the order used in the other two
                ' handlers.
                OpenForm.Focus()
            Else
                frmMasters.OpenNet(Moguls.GetAddressBook, Maps.SymbolName, Maps.Series, Maps.Symbol, Maps.InstrumentName)
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.ToString())
        End Try

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Recomputes which items are visible each time the menu opens, so changes in exchange
    ''' validity, leg count or bulk-upload state show up without other code touching the menu.
    ''' </summary>
    Private Sub ContextMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' 퀌 is shown only when EX_USE_VALUE is a valid exchange. When 퀁큏 is True the branch below
        ' hides it anyway.
        If Maps.ExchangeInfo.IsValidExchange(EX_USE_VALUE) Then
            퀌().Visible = True
        Else
            퀌().Visible = False
        End If

        ' When 퀁큏 is True, six items are hidden whatever the exchange or leg count; otherwise 큊 is
        ' shown and 퀌 and 큪 are worked out again.
        If 퀁큏 = True Then
            큊().Visible = False
            퀌().Visible = False
            큪().Visible = False
            퀷().Visible = False
            퀐().Visible = False
            퀰().Visible = False
        Else
            큊().Visible = True

            If Maps.ExchangeInfo.IsValidExchange(EX_USE_VALUE) Then
                퀌().Visible = True
            Else
                퀌().Visible = False
            End If

            ' 큪 is offered only when the helper allows a single leg (MaxLegs = 1).
            If (mobjMWHelper.MaxLegs = 1) Then
                큪().Visible = True

            Else
                큪().Visible = False
            End If
        End If

        ' 퀹 is shown only while a bulk-upload form is registered under Moguls.GetBulkUpload and is
        ' visible.
        Dim frmNew As frmUploadBulkOrders = Nothing
        If Not KeyMaps.Maps.Forms Is Nothing AndAlso KeyMaps.Maps.Forms.Count > 0 Then
            frmNew = KeyMaps.Maps.Forms(Moguls.GetBulkUpload)
        End If
        If Not frmNew Is Nothing AndAlso frmNew.Visible Then
            퀹().Visible = True
        Else
            퀹().Visible = False
        End If
        퀁퀝 = False

        ' The item's text is reset to CONTRACT_DETAILS only while the grid header is visible;
        ' otherwise it keeps whatever text it already has.
        If 퀭().HeaderVisible Then
            ContractDetailsMenuItem().Text = GUI.ButtonText.CONTRACT_DETAILS
        End If
    End Sub

#Region "Excel Report"

    ''' <summary>
    ''' The layout can be saved only for single-leg watches. With more than one leg a message is
    ''' shown and the save dialog never opens.
    ''' </summary>
    Private Sub mnuExcelReport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fs As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        fs.Filter = ExcelReportMessages.FILE_SAVE_XML
        ' FilterIndex is 1-based, so this preselects the second description/pattern pair in the
        ' filter string.
        fs.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        fs.RestoreDirectory = True
        If (mobjMWHelper.NoOfLegs > 1) Then
            MyMessage.Show(ExcelReportMessages._WARNING_MSG_142, Me.Text, Maps.Application, CustomDialogIcons.Information)
        Else
            If fs.ShowDialog() = DialogResult.OK Then
                Dim file As IO.FileInfo = New IO.FileInfo(fs.FileName)
                Me.SaveLayoutFile(file)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing if no menu handler has been set up.
    ''' </summary>
    Private Sub mnuMarketMovement_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Maps.MenuHandler IsNot Nothing Then
            Maps.MenuHandler.ShowMarketMovement(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Builds a map from formula name to formula id for the logged-in user by asking the server for
    ''' its formula list. The table is passed ByRef so that a Nothing table can be replaced with a
    ''' new one. It is cleared and refilled only when the reply reports status 0, and otherwise left
    ''' untouched. If the request or parsing throws, the error is logged and the table may already
    ''' be cleared or partly filled.
    ''' </summary>
    Private Sub createHashtableForFormula(ByRef htFormula As Hashtable)
        Dim sColNames() As String = New String(4) {}
        Dim sColValues() As String = New String(4) {}
        Try
            sColNames(0) = Formula.f_Name
            sColNames(1) = Formula.f_UsBackOfficeid

            ' A blank name with the user's login id asks for every formula belonging to this user.
            sColValues(0) = Moguls.C_BLANK_VALUE
            sColValues(1) = Maps.User.UserLoginId

            Dim strToGridContents As String = Maps.req(UserConstants.URL_LIST_Formula, sColNames, sColValues, False, Nothing, False, Moguls.C_BLANK_VALUE)
            ' The CZERO and CONE markers are removed from the whole reply before it is split into
            ' records.
            Dim rh As New RecordSplitter.RecordHelper(strToGridContents.Replace(ServerConstants.CZERO, Moguls.C_BLANK_VALUE).Replace(ServerConstants.CONE, Moguls.C_BLANK_VALUE))
            ' Field (0,0) is the status, and only 0 counts as success. Field (0,2) holds the
            ' number of data rows.
            If System.Convert.ToInt16(rh.getField(0, 0)) = 0 Then
                If htFormula Is Nothing Then
                    htFormula = New Hashtable()
                Else
                    htFormula.Clear()
                End If

                ' Data rows start at record 5, so a count of 3 reads records 5, 6 and 7 (5 to 3 +
                ' 4).
                For index As Integer = 5 To rh.getField(0, 2) + 4 Step 1
                    ' If a formula name appears twice, the first id is kept and later ones are
                    ' skipped.
                    If Not htFormula.Contains(rh.getFieldByName(index, GetHeader(UDT.Header.f_Name), 1)) Then
                        htFormula.Add(rh.getFieldByName(index, GetHeader(UDT.Header.f_Name), 1), rh.getFieldByName(index, GetHeader(UDT.Header.f_UsIdText), 1))
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog(ExcelReportMessages.SAVE_LAYOUT_FILE + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the market watch layout as XML: header values, then one COLUMNS element per grid
    ''' column, then one TOKEN element per row leg. The file name is the chosen path with
    ''' GlobalTextTrdReportXLSFileName added to it. Each section has its own Try, so an exception is
    ''' logged under that section's message and writing moves on to the next section.
    ''' </summary>
    Private Sub SaveLayoutFile(ByVal file As IO.FileInfo)
        Dim sUserWorkingPath As String = Application.StartupPath & GlobalTextBracketFW & Maps.User.UserId & GlobalTextBracketFW
        Dim htOrdValiList As New Hashtable()
        Dim sSaveFileName As String = (file.FullName + GlobalTextTrdReportXLSFileName)
        Try
            ' An existing file is deleted first. If the delete fails, the error is logged and
            ' writing is still attempted.
            If System.IO.File.Exists(sSaveFileName) Then System.IO.File.Delete(sSaveFileName)
        Catch ex As Exception
            Logger.WriteLog(ExcelReportMessages.FILE_DELETE_ERROR + ex.Message)
        End Try

        Try
            Dim xmlSettings As XmlWriterSettings = New XmlWriterSettings()
            xmlSettings.Indent = True
            Using xW As XmlWriter = XmlWriter.Create(sSaveFileName, xmlSettings)
                Try
                    xW.WriteStartDocument()
                    xW.WriteStartElement("MARKET_WATCH")
                    xW.WriteElementString("USID", mobjMWHelper.USID)
                    xW.WriteElementString("SYMBOL", mobjMWHelper.Name)
                    xW.WriteElementString("SEGMENTID", mobjMWHelper.SegmentId)
                    xW.WriteElementString("FORMAT", mobjMWHelper.Format)
                    xW.WriteElementString("NOOFLEGS", mobjMWHelper.NoOfLegs)
                    xW.WriteElementString("TYPE", mobjMWHelper.Type)

                    ' A blank Admin value is written as GlobalTextY.
                    If mobjMWHelper.Admin = Moguls.C_BLANK_VALUE Then
                        xW.WriteElementString("SELF", GlobalTextY)
                    Else
                        xW.WriteElementString("SELF", mobjMWHelper.Admin)
                    End If
                    xW.WriteElementString("FIELD1", mobjMWHelper.FIELD1)
                    xW.WriteElementString("FIELD2", mobjMWHelper.FIELD2)
                    xW.WriteElementString("FIELD3", mobjMWHelper.FIELD3)
                    xW.WriteElementString("FIELD4", mobjMWHelper.FIELD4)
                    xW.WriteElementString("COMBO", Moguls.C_BLANK_VALUE)
                    ' The column count written here matches the number of COLUMNS elements written
                    ' below.
                    xW.WriteElementString("NOOFCOLS", 퀭().MW_Columns_Array.Length.ToString)
                Catch ex As Exception
                    Logger.WriteLog(ExcelReportMessages.SAVE_FILE_PROPERTY + ex.Message)
                End Try

                Try
                    xW.WriteStartElement("COLUMN_LIST")
                    For Each objColumn As MultiLegMW.MWColumn In 퀭().MW_Columns_Array
                        xW.WriteStartElement("COLUMNS")
                        xW.WriteElementString("COLUMN_ID", objColumn.FieldID)
                        xW.WriteElementString("LEG_ID", objColumn.LegID)
                        ' Only columns with formula text need an id. The formula table is fetched
                        ' at the first such column, and fetched again at the next one if it is
                        ' still empty.
                        If objColumn.FormulaText.Trim().Length > 0 Then
                            If htOrdValiList Is Nothing OrElse htOrdValiList.Count = 0 Then
                                createHashtableForFormula(htOrdValiList)
                            End If

                            If Not htOrdValiList Is Nothing AndAlso htOrdValiList.Count > 0 Then
                                ' Looked up by the trimmed formula text, so " F1 " and "F1" find
                                ' the same id. A missing or blank id is written as 0, as for
                                ' columns without a formula.
                                Dim sFormulId As String = htOrdValiList(objColumn.FormulaText.Trim())
                                If Not String.IsNullOrWhiteSpace(sFormulId) Then
                                    xW.WriteElementString("VALIDITY_REPORTING", sFormulId)
                                Else
                                    xW.WriteElementString("VALIDITY_REPORTING", 0)
                                End If
                            Else
                                xW.WriteElementString("VALIDITY_REPORTING", 0)
                            End If
                        Else
                            xW.WriteElementString("VALIDITY_REPORTING", 0)
                        End If
                        xW.WriteElementString("POSITION", objColumn.Position)
                        ' From here on, the per-column values are written as blanks; only ids, leg
                        ' and position carry data.
                        xW.WriteElementString("NUMERATOR", Moguls.C_BLANK_VALUE)
                        xW.WriteElementString("DENOMINATOR", Moguls.C_BLANK_VALUE)
                        xW.WriteElementString("QTY", Moguls.C_BLANK_VALUE)
                        xW.WriteElementString("CO_NO", Moguls.C_BLANK_VALUE)
                        xW.WriteElementString("SPREADID", Moguls.C_BLANK_VALUE)
                        xW.WriteEndElement()
                    Next
                    xW.WriteEndElement()
                Catch ex As Exception
                    Logger.WriteLog(ExcelReportMessages.SAVE_COL_PROPERTY + ex.Message)
                End Try

                Try
                    xW.WriteStartElement(XMLTags.TOKEN_LIST)
                    ' ConstructTokensFromControl is called twice: once to test for Nothing and
                    ' once to loop over. The tokens written come from the second call.
                    If Not ConstructTokensFromControl() Is Nothing Then
                        For Each objToken As MarketWatchToken In ConstructTokensFromControl()
                            xW.WriteStartElement("TOKEN")
                            xW.WriteElementString("MARKETWATCHID", objToken.MarketWatchId)
                            xW.WriteElementString("SEGMENTID", objToken.SegmentId)
                            xW.WriteElementString("EXCHANGEID", objToken.ExchangeId)
                            xW.WriteElementString("TOKEN", objToken.Token)
                            ' Price, quantity and remark elements are written blank, so the file
                            ' keeps token identity, row number and leg but no market data.
                            xW.WriteElementString("LAST_TRDPRC_FORMATED", Moguls.C_BLANK_VALUE)
                            xW.WriteElementString("BIDRATE_FORMATED", Moguls.C_BLANK_VALUE)
                            xW.WriteElementString("BIDQTY", Moguls.C_BLANK_VALUE)
                            xW.WriteElementString("OFFERRATE_FORMATED", Moguls.C_BLANK_VALUE)
                            xW.WriteElementString("OFFERQTY", Moguls.C_BLANK_VALUE)
                            xW.WriteElementString("REMARKS", Moguls.C_BLANK_VALUE)
                            xW.WriteElementString("ROWNUMBER", objToken.RowNumber)
                            xW.WriteElementString("LEGID", objToken.LegId)
                            xW.WriteEndElement()
                        Next
                    End If
                    xW.WriteEndElement()
                Catch ex As Exception
                    Logger.WriteLog(ExcelReportMessages.SAVE_TOKEN + ex.Message)
                End Try

                ' Closes MARKET_WATCH. The Using block then disposes the writer, which flushes and
                ' closes the file.
                xW.WriteEndElement()
                xW.WriteEndDocument()
            End Using

        Catch ex As Exception
            Logger.WriteLog(ExcelReportMessages.MULTI_LEG_REPORT + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' OpenMWInExcelAPI runs on a background thread with True as its argument, so the UI stays
    ''' responsive and the thread does not keep the process alive at exit.
    ''' </summary>
    Public Sub mntExportAsCSV_Click(sender As Object, e As EventArgs)
        Dim x As Thread = New Thread(New ParameterizedThreadStart(AddressOf OpenMWInExcelAPI))
        x.IsBackground = True
        x.Start(True)
    End Sub

    Public Sub mntExportAsCSVViewOnly_Click(sender As Object, e As EventArgs)
        Dim LoadXml As Thread = New Thread(New ThreadStart(AddressOf OpenMWInExcel))
        ' The apartment state must be set before Start (setting it afterwards throws). STA is what
        ' COM calls and WinForms dialogs on this thread require.
        LoadXml.SetApartmentState(ApartmentState.STA)
        LoadXml.IsBackground = True
        LoadXml.Start()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and returns when OpenAutoOrderExcel does.
    ''' </summary>
    Public Sub mntOpenAutoOrderExcel_Click(sender As Object, e As EventArgs)
        OpenAutoOrderExcel()
    End Sub


    ''' <summary>
    ''' This method will automatically add next month expiry for the selected MW row (Only if the Segment is FO).
    ''' </summary>
    Public Sub mntAddNextMonthScript_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An empty or C_BLANK_SPACE key means no row is selected; the check below also rejects
        ' keys that are only whitespace.
        If mobjMWHelper.getCurrentlySelectedLegsKey() Is Nothing OrElse mobjMWHelper.getCurrentlySelectedLegsKey() = Moguls.C_BLANK_SPACE Then
            Exit Sub
        End If
        Try
            Dim sLegkey As String = mobjMWHelper.getCurrentlySelectedLegsKey()
            If Not sLegkey Is Nothing AndAlso sLegkey.Trim().Length > 0 Then
                ' The exchange, segment and token are parsed out of the selected leg key and used
                ' to find the contract.
                Dim sExchnageId As String = GetExchangeIdFromSelectedLegKey(sLegkey)
                Dim sSegmentId As String = GetMarketIdFromSelectedLegKey(sLegkey)
                Dim sToken As String = GetTokenFromSelectedLegKey(sLegkey)
                ' Equity-segment rows are skipped without a message.
                If CInt(sSegmentId) <> Constants.General.MKT_EQUITY_VALUE Then
                    Dim contractBase As ContractBase
                    ' The MWS container is used when either MWS flag is set, and the SLB container
                    ' otherwise. The same test is repeated before every lookup below, so one
                    ' container serves the whole operation.
                    If Maps.MWS_REQD OrElse Maps.OPTML_MWS_REQD Then
                        contractBase = CType(Maps.MWSScriptContainer.GetScript(Integer.Parse(sExchnageId), Long.Parse(sToken), Integer.Parse(sSegmentId)), ContractBase)
                    Else
                        contractBase = CType(Maps.SLBScriptContainer.GetScript(Integer.Parse(sExchnageId), Long.Parse(sToken), Integer.Parse(sSegmentId)), ContractBase)
                    End If
                    If Not contractBase Is Nothing Then
                        Dim sExpiryList() As String
                        Dim sSymbol As String
                        ' Only ZALVITRO derivatives pass True as the last argument to GetExpiryDates.
                        If (sExchnageId = General.EX_ZALVITRO_VALUE And sSegmentId = General.MKT_DERIVATIVE_VALUE) Then
                            sSymbol = contractBase.Symbol
                            If Maps.MWS_REQD OrElse Maps.OPTML_MWS_REQD Then
                                sExpiryList = Maps.MWSScriptContainer.GetExpiryDates(contractBase.ExchangeId, contractBase.MarketId, sSymbol, contractBase.InstrumentName, False, True)
                            Else
                                sExpiryList = Maps.SLBScriptContainer.GetExpiryDates(contractBase.ExchangeId, contractBase.MarketId, sSymbol, contractBase.InstrumentName, False, True)
                            End If
                        Else
                            sSymbol = contractBase.Symbol
                            If Maps.MWS_REQD OrElse Maps.OPTML_MWS_REQD Then
                                sExpiryList = Maps.MWSScriptContainer.GetExpiryDates(contractBase.ExchangeId, contractBase.MarketId, sSymbol, contractBase.InstrumentName, False, False)
                            Else
                                sExpiryList = Maps.SLBScriptContainer.GetExpiryDates(contractBase.ExchangeId, contractBase.MarketId, sSymbol, contractBase.InstrumentName, False, False)
                            End If
                        End If

                        Dim sNextExpiry As String = Moguls.C_BLANK_VALUE
                        ' Parses DisplayExpiryDate in the current culture, adds one month and
                        ' takes that month's name. For example, a January expiry gives "February",
                        ' and a December expiry rolls over to "January". A date that cannot be
                        ' parsed throws and is logged by the Catch.
                        Dim sNextMonthCode As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(DateAdd(DateInterval.Month, 1.0, Date.Parse(contractBase.DisplayExpiryDate)).Month)
                        If Not sExpiryList Is Nothing AndAlso sExpiryList.Length > 0 Then
                            For index As Integer = 0 To sExpiryList.Length - 1
                                ' Matches the first three letters of the month name ("Feb")
                                ' anywhere in the expiry string; the first list entry that matches
                                ' wins.
                                If sExpiryList(index).ToString().Contains(sNextMonthCode.Substring(0, 3)) Then
                                    sNextExpiry = sExpiryList(index).ToString()
                                    Exit For
                                End If
                            Next
                            If sNextExpiry <> Moguls.C_BLANK_VALUE Then
                                Dim scrips As ScriptCollection = New ScriptCollection()
                                Dim longExpDate As Long
                                Dim script As IScript
                                If Maps.MWS_REQD OrElse Maps.OPTML_MWS_REQD Then
                                    ' The matched expiry text is converted to its long form so the
                                    ' same symbol, instrument, strike and option type can be
                                    ' looked up at that expiry.
                                    longExpDate = CLng(Maps.MWSScriptContainer.GetLongExpiryDateForScript(contractBase.ExchangeId, sNextExpiry, contractBase.MarketId))
                                    script = Maps.MWSScriptContainer.GetScript(contractBase.ExchangeId, contractBase.MarketId, sSymbol, contractBase.InstrumentName, longExpDate, contractBase.StrikePrice, contractBase.OptionType)
                                    If Not script Is Nothing Then scrips.Add(script)
                                Else
                                    longExpDate = CLng(Maps.SLBScriptContainer.GetLongExpiryDateForScript(contractBase.ExchangeId, sNextExpiry, contractBase.MarketId))
                                    script = Maps.SLBScriptContainer.GetScript(contractBase.ExchangeId, contractBase.MarketId, sSymbol, contractBase.InstrumentName, longExpDate, contractBase.StrikePrice, contractBase.OptionType)
                                    If Not script Is Nothing Then scrips.Add(script)
                                End If
                                ' AddSearchedScrips is called only if the lookup returned a
                                ' script; otherwise the user is told the next month was not found.
                                If Not scrips Is Nothing AndAlso scrips.Count > 0 Then
                                    AddSearchedScrips(Nothing, scrips, False)
                                Else
                                    MyMessage.Show(ExcelReportMessages.NEXT_MONTH_NOT_FOUND, Maps.Application, Me.Text, CustomDialogIcons.Information)
                                End If
                            Else
                                MyMessage.Show(ExcelReportMessages.NEXT_MONTH_NOT_FOUND, Maps.Application, Me.Text, CustomDialogIcons.Information)
                            End If
                        End If
                    Else
                        ' Reached when the selected leg's token does not resolve to a ContractBase
                        ' in the chosen container.
                        MyMessage.Show(ExcelReportMessages.CONTRACT_NOT_FOUND, Maps.Application, Me.Text, CustomDialogIcons.Information)
                    End If
                End If
            End If
        Catch ex As System.Exception
            Logger.WriteLog(ExcelReportMessages.ADD_SERIES_EXCEPTION + ex.Message)
        End Try
    End Sub

#End Region

#End Region

End Class

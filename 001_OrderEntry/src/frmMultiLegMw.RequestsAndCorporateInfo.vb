' Handles the requests and row actions of the multi-leg market watch form. It sends the
' broadcast-message request over a socket or HTTP, exports the watch's settings, visible columns
' and instruments to an XML file, and opens corporate links, details pages, alerts and the option
' chain for the selected row. Most row actions start from GetMarketWatchKey, whose caret-separated
' key is split into token (0), exchange (1) and market (2) and used to look up the scrip in
' gCollScripsInMemory. Open_Market_Watch first makes sure the multi-leg table exists in the user
' and global SQLite databases. OpenMarketWatch then builds a temporary market watch from the
' scrips that GetScripsList collects into _mdctscrip_Collection.
Imports System.Collections.ObjectModel
Imports System.Xml
Imports System.IO
Imports MultiLegMW
Imports CommonFrontEnd.View.Touchline
Imports GUI
Imports Constants
Imports Constants.General
Imports CommonFrontEnd.Model
Imports Utilities
Imports Infrastructure
Imports CommonDialog
Imports Finisar.SQLite

Imports System.Timers
Imports ContractSelector.SearchConstants


Partial Public Class frmMultiLegMW
    Inherits cmpForm

#Region "Variables declaration"

    ''' <summary>
    ''' Sent as the last field of every broadcast request; it starts at zero.
    ''' </summary>
    Dim mCurrentIndex As Long
    Dim mblnFirstFill As Boolean = False
    Dim mHash_Token As Collections.ArrayList = New Collections.ArrayList
    ''' <summary>
    ''' Maps a grid column header to its MWColumn. Export looks up each visible column here, and the
    ''' entry count is written as the column count.
    ''' </summary>
    Dim mHash_SMBHashTable As Hashtable = New Hashtable
    Dim mHash_MLHashTable As Hashtable = New Hashtable
    Dim mHash_OTHashTable As Hashtable = New Hashtable
    Dim mHash_CPHashTable As Hashtable = New Hashtable
    Dim mHash_IMHashTable As Hashtable = New Hashtable
    ''' <summary>
    ''' Declared with upper bound 5, so it holds six elements, indexes 0 to 5.
    ''' </summary>
    Dim marr_Cols(5) As MWColumn
    Dim mintIndex As Long = 0
    ''' <summary>
    ''' Upper bound 4 gives five slots, indexes 0 to 4.
    ''' </summary>
    Private marrstrRequest(4) As String

    ''' <summary>
    ''' Jagged array whose outer dimension has a single element at index 0.
    ''' </summary>
    Private marr_Fields(0)() As ZALRORO.LocalMarketWatch.MarketWatchToken

    ''' <summary>
    ''' The search column defaults to the name field.
    ''' </summary>
    Public mstrSearchColumn As String = FIELD_NAME

    Public mMarketList As New ArrayList
    Public mExchangeList As New ArrayList
    Public mNameList As New ArrayList
    Public mHashSMB As New Hashtable

    ''' <summary>
    ''' Replaced with a new collection on each GetScripsList call. OpenMarketWatch reads it right
    ''' after that call.
    ''' </summary>
    Private _mdctscrip_Collection As ScriptCollection
    Private objMWSearchEventArgs As Search.SearchEventArgs
    ''' <summary>
    ''' Holds the last temporary market watch built by OpenMarketWatch.
    ''' </summary>
    Private objTemporaryMW As NewTemporaryMW

    ''' <summary>
    ''' Shared by all instances of the form, so every form's handlers run on the same two timers.
    ''' </summary>
    Private Shared mTimerRefreshData As System.Timers.Timer
    Private Shared mTimerScrollToTop As System.Timers.Timer


#End Region

    ''' <summary>
    ''' Both shared timers must already exist when an instance is built, because AddHandler needs a
    ''' live object. Each new form adds one more handler to each timer.
    ''' </summary>
    Sub New()
        InitializeComponent()

        AddHandler mTimerRefreshData.Elapsed, AddressOf RefreshData_Elapsed
        AddHandler mTimerScrollToTop.Elapsed, AddressOf ScrollToTop_Elapsed
    End Sub

#Region "Broadcast Request"
    ''' <summary>
    ''' Sends the broadcast message request for the logged in user.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub RequestBroadcastMessages(Optional ByVal plngMessageId As Long = -1)
        ' The request string is a thick or web prefix, then user id, separator, login key value,
        ' separator, current index. For example, user 7 with key K and index 0 gives prefix + "7"
        ' + sep + "K" + sep + "0".
        Dim strRequest As String
        Dim arrParameterNames As New ArrayList
        Dim arrParameterValues As New ArrayList
        Dim strCurrentIndex As String = CStr(mCurrentIndex)

        If gblnIsThickClient Then
            strRequest = BROADCAST_THICK_REQUEST & CStr(gMyUserSetting.UserId) & BROADCAST_FIELD_SEPARATOR & gLoginConfiguration.LoginKeyValue & BROADCAST_FIELD_SEPARATOR & strCurrentIndex
        Else
            strRequest = BROADCAST_WEB_REQUEST & CStr(gMyUserSetting.UserId) & BROADCAST_FIELD_SEPARATOR & gLoginConfiguration.LoginKeyValue & BROADCAST_FIELD_SEPARATOR & strCurrentIndex
        End If

        ' One setting chooses the transport: the raw request goes over the socket, or it is
        ' wrapped as a parameter of an HTTP call to the broadcast servlet.
        If Not gblnUseHttpBroadcast Then
            SendBroadcastOverSocket(strRequest)
        Else
            ' Names and values go into two parallel lists and become String arrays in the same
            ' order, so each name must be added together with its value. Five pairs are sent:
            ' action, mode, the request itself, login key and thick-client flag.
            Dim objGetData As DataForStocks.GetDataForStocks = GetDataForStocksInstance()
            arrParameterNames.Add(BROADCAST_PARAM_ACTION)
            arrParameterValues.Add(BROADCAST_ACTION_VALUE)
            arrParameterNames.Add(BROADCAST_PARAM_MODE)
            arrParameterValues.Add(BROADCAST_MODE_VALUE)
            arrParameterNames.Add(BROADCAST_PARAM_REQUEST)
            arrParameterValues.Add(strRequest)
            arrParameterNames.Add(gLoginConfiguration.LoginKeyName)
            arrParameterValues.Add(gLoginConfiguration.LoginKeyValue)
            arrParameterNames.Add(gLoginConfiguration.ThickClientParameter)
            arrParameterValues.Add(gLoginConfiguration.ThickClientValue)
            objGetData.GetDataFromServer(BroadcastMessageBean.URL_BROADCAST_SERVLET, CType(arrParameterNames.ToArray(GetType(String)), String()), CType(arrParameterValues.ToArray(GetType(String)), String()), False, Nothing)
        End If

        ' Web clients clear the cached scrip details dictionary after the request has been sent.
        ' Thick clients keep it.
        If Not gblnIsThickClient Then
            BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Clear()
        End If
    End Sub
#End Region

    Private Sub ShowScripQuote_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' GetMarketWatchKey returns Nothing when no row can be resolved. The full key is passed
        ' unchanged to OpenScripQuote.
        Dim strKey As String = GetMarketWatchKey()
        If strKey IsNot Nothing Then
            Dim arrstrKeys As String() = strKey.Split("^"c)
            OpenScripQuote(strKey)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a file name and saves the marketwatch in it.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ExportMarketWatch_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' FilterIndex is 1-based, so the second entry of the export filter is preselected.
        Dim dlgSave As New SaveFileDialog()
        dlgSave.Filter = MW_EXPORT_FILE_FILTER
        dlgSave.FilterIndex = 2
        dlgSave.RestoreDirectory = True

        ' Only a single-leg watch can be exported. For more than one leg the dialog is never shown
        ' and an information message appears instead.
        If NoOfLegs > 1 Then
            MyMessage.Show(Messages.strMultiLegExportNotAllowed, Me.Text, _sendForm, CustomDialogIcons.Information)
        Else
            If dlgSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim objFile As New System.IO.FileInfo(dlgSave.FileName)
                WriteXmlTemporaryMarketWatchContent(objFile)
            End If
        End If
    End Sub

#Region "Write Multi leg Market Watch Content"

    ''' <summary>
    ''' Purpose   : Save details of the marketwatch in an xml file.
    ''' Date      : 29 Feb 2012
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub WriteXmlTemporaryMarketWatchContent(file As System.IO.FileInfo)


        Dim mstrPath As String = Application.StartupPath & "\" & gMyUserSetting.UserId.ToString & "\"

        ' Formula name to formula id table. It stays empty until the first column that has formula
        ' text.
        Dim dicFormula As New Hashtable
        ' ".xml" is appended only when the chosen name does not already end with it.
        Dim strFilePath As String = If(file.Extension.Equals(".xml", StringComparison.OrdinalIgnoreCase), file.FullName, file.FullName & "." & "xml")

        Try
            ' An older file at the chosen path is removed first. If the delete fails, the error is
            ' only logged and writing still goes ahead.
            If System.IO.File.Exists(strFilePath) Then
                System.IO.File.Delete(strFilePath)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Deleting MultiLeg MarketWatch XML file: " & ex.Message)
        End Try

        Try

            Dim xmlSetting As New XmlWriterSettings()
            xmlSetting.Indent = True

            ' Each section below has its own Try, so a failure in one section is logged and the
            ' later sections are still written. WriteEndDocument at the end closes any elements a
            ' failed section left open.
            Using writer As XmlWriter = XmlWriter.Create(strFilePath, xmlSetting)
                Try
                    writer.WriteStartDocument()

                    ' The root element carries the watch's header values from the form's fields.
                    ' Admin is written as FALSE_VALUE when it is empty.
                    writer.WriteStartElement(MultiLegMarketWatch_name)
                    writer.WriteElementString(MultiLegMarketWatch_USID, mstrUSID)
                    writer.WriteElementString(MultiLegMarketWatch_NAME, mstrName)
                    writer.WriteElementString(MultiLegMarketWatch_SEGMENT_ID, mstrSegmentId)
                    writer.WriteElementString(MultiLegMarketWatch_FORMAT, mstrFormat)
                    writer.WriteElementString(Multi_Leg_Number_of_Legs, mstrNoOfLegs)
                    writer.WriteElementString(MultiLegMarketWatch_TYPE, mstrType)
                    If mstrAdmin = EMPTY_STRING Then
                        writer.WriteElementString(MultiLegMarketWatch_ADMIN, FALSE_VALUE)
                    Else
                        writer.WriteElementString(MultiLegMarketWatch_ADMIN, mstrAdmin)
                    End If
                    writer.WriteElementString(Multi_Leg_Field_One, mstrFIELD1)
                    writer.WriteElementString(Multi_Leg_Field_Two, mstrFIELD2)
                    writer.WriteElementString(Multi_Leg_Field_Three, mstrFIELD3)
                    writer.WriteElementString(Multi_Leg_Field_Four, mstrFIELD4)
                    writer.WriteElementString(MultiLegMarketWatch_ISTEMP, EMPTY_STRING)
                    ' This is the count of all entries in the header table. It is not the number
                    ' of visible columns written below, so the two can differ.
                    writer.WriteElementString(MultiLegMarketWatch_ISTEMP_COLUMNS, mHash_SMBHashTable.Count.ToString())

                Catch ex As Exception
                    Logger.WriteLog("Error in writing Columns to Temp Marketwatch XML file: " & ex.Message)
                End Try

                'Writing for columns
                Try

                    writer.WriteStartElement(MW_COLUMNS_NAME)

                    Dim lngTimer As Short
                    ' Walks the grid's columns in display-collection order. The loop counter is a
                    ' Short.
                    For lngTimer = 0 To mainWindow.dataGridViewInVM.Columns.Count - 1
                        'Only visible columns are saved.
                        If mainWindow.dataGridViewInVM.Columns(lngTimer).Visibility = Windows.Visibility.Visible Then
                            ' A visible header with no table entry yields Nothing. Reading FieldID
                            ' then throws, and the catch below ends the whole columns section.
                            Dim objMWColumn As MultiLegMW.MWColumn = mHash_SMBHashTable(mainWindow.dataGridViewInVM.Columns(lngTimer).Header)

                            writer.WriteStartElement(MW_COLUMN_NAME)

                            writer.WriteElementString(BackUp_FIELD_ID, objMWColumn.FieldID)

                            writer.WriteElementString(Backup_Legid, objMWColumn.LegID)

                            ' A column with formula text is written with its formula id. Example:
                            ' trimmed text "F1" found with id "12" writes 12. If the name is
                            ' missing, the id is blank, or the table is still empty after loading,
                            ' "0" is written. The table is loaded on first need and loaded again
                            ' only while it stays empty.
                            If objMWColumn.FormulaText.Trim().Length > 0 Then
                                If dicFormula Is Nothing OrElse dicFormula.Count = 0 Then
                                    Call Load_Users_Formula(dicFormula)
                                End If
                                If dicFormula IsNot Nothing AndAlso dicFormula.Count > 0 Then
                                    Dim strFormulaId As String = CType(dicFormula(objMWColumn.FormulaText.Trim()), String)
                                    If String.IsNullOrWhiteSpace(strFormulaId) = False Then
                                        writer.WriteElementString(MW_COLUMN_FORMULA_FIELD_ID, strFormulaId)
                                    Else
                                        writer.WriteElementString(MW_COLUMN_FORMULA_FIELD_ID, CType(0, String))
                                    End If
                                Else
                                    writer.WriteElementString(MW_COLUMN_FORMULA_FIELD_ID, CType(0, String))
                                End If
                            Else
                                writer.WriteElementString(MW_COLUMN_FORMULA_FIELD_ID, CType(0, String))
                            End If
                            ' The grid position comes from the MWColumn. The following visibility,
                            ' order, width and freeze elements are always written empty.
                            writer.WriteElementString(MW_COLUMN_POSITION, objMWColumn.Position)

                            writer.WriteElementString(MW_COLUMN_IS_VISIBLE, EMPTY_STRING)
                            writer.WriteElementString(MW_COLUMN_ORDER, EMPTY_STRING)
                            writer.WriteElementString(MW_COLUMN_PRE_FREEZE_ORDER, EMPTY_STRING)
                            writer.WriteElementString(MW_COLUMN_WIDTH, EMPTY_STRING)
                            writer.WriteElementString(MW_COLUMN_IS_FREEZE, EMPTY_STRING)

                            writer.WriteEndElement()
                        End If
                    Next

                    writer.WriteEndElement()
                Catch ex As Exception
                    Logger.WriteLog("Error in Column Try block in Temporary WriteXmlTemporaryMarketWatchContent with error: " & ex.Message)
                End Try

                'Writing Instrument Symbols
                Try

                    writer.WriteStartElement(MW_INSTRUMENTS_NAME)

                    ' One instrument element is written per grid row whose ToString is non-empty.
                    ' Only the leg-0 market, exchange and token are used, which matches the
                    ' single-leg rule in the export click. Market and exchange names are converted
                    ' to ids through the user configuration. The watch id mstrID is repeated in
                    ' every instrument.
                    For Each lstItem As CommonFrontEnd.Model.MarketWatchModel In mainWindow.dataGridViewInVM.Items
                        If String.IsNullOrEmpty(lstItem.ToString) = False Then

                            writer.WriteStartElement(MW_INSTRUMENT_NAME)
                            writer.WriteElementString(MultiLeg_MultiLegMarketWatchID, mstrID)
                            writer.WriteElementString(MW_INSTRUMENT_MARKETID, _moUserConfiguration.GetMarketId(lstItem.Market0).ToString)
                            writer.WriteElementString(MW_INSTRUMENT_EXCHANGE, _moUserConfiguration.GetExchangeId(lstItem.Exchange0).ToString)
                            writer.WriteElementString(MW_INSTRUMENT_TOKEN, lstItem.Token0)
                            writer.WriteElementString(MW_IS_TEMP_MW, EMPTY_STRING)
                            writer.WriteElementString(MW_TEMP_MW_SEGMENTID, EMPTY_STRING)
                            writer.WriteElementString(MW_TEMP_MW_NAME, EMPTY_STRING)
                            writer.WriteElementString(MW_TEMP_MW_TYPE, EMPTY_STRING)
                            writer.WriteElementString(MW_TEMP_MW_FIELD1, EMPTY_STRING)
                            writer.WriteElementString(MW_TEMP_MW_FIELD2, EMPTY_STRING)
                            ' The row's Index property is stored as the instrument position.
                            writer.WriteElementString(MW_INSTRUMENT_POSITION, lstItem.Index)
                            writer.WriteEndElement()
                        End If
                    Next

                    writer.WriteEndElement()
                Catch ex As Exception
                    Logger.WriteLog("Error in Script Try Block in WriteXmlTemporaryMarketWatchContent with error " & ex.Message)
                End Try

                writer.WriteEndElement()
                writer.WriteEndDocument()
            End Using
        Catch ex As Exception
            ' Reached when the file cannot be created or an error escapes the sections. The error
            ' is logged and also shown to the user.
            Logger.WriteLog("Error in WriteXMLMultiLegMarketWatchContent " & ex.Message)
            MyMessage.Show(ex.Message, Me.Text, _sendForm, CustomDialogIcons.Error)
        End Try
    End Sub
#End Region

#Region "Load Formula List"
    ''' <summary>
    '''This method is used to load formula
    ''' </summary>
    ''' <param name="p_dictFormulas"></param>
    ''' <remarks></remarks>
    Private Sub Load_Users_Formula(ByRef p_dictFormulas As Hashtable)
        ' Both arrays have five slots, but only the first two column/value pairs are filled: the
        ' formula name column with EMPTY_STRING and the back-office id column with the user's
        ' login id.
        Dim arrstrColumns(4) As String
        Dim arrstrValue(4) As String
        Try

            arrstrColumns(0) = Formula.f_Name

            arrstrColumns(1) = Formula.f_UsBackOfficeid
            arrstrValue(0) = EMPTY_STRING
            arrstrValue(1) = gMyUserSetting.UserLoginId

            Dim strUserFormulaString As String = SendData(UserConstants.URL_LIST_Formula, arrstrColumns, arrstrValue, False, Nothing, False, EMPTY_STRING)
            ' Value and record separators are removed from the response before it is parsed into
            ' records.
            Dim objRecords As New RecordSplitter.RecordHelper(strUserFormulaString.Replace(DATA_SEPARATOR_NEXT_VALUE, EMPTY_STRING).Replace(RECORD_SEPARATOR, EMPTY_STRING))
            ' Field (0,0) holds the result code. Only zero fills the table; any other code leaves
            ' the caller's table as it was. A non-numeric code throws and is logged.
            Dim iResultCode As Integer = Convert.ToInt16(objRecords.getField(0, 0))
            If iResultCode = 0 Then
                Dim iCurrent As Integer = 0
                ' The parameter is ByRef, so a Nothing argument is replaced with a new table. An
                ' existing table is cleared before it is refilled.
                If p_dictFormulas Is Nothing Then
                    p_dictFormulas = New Hashtable
                Else
                    p_dictFormulas.Clear()
                End If

                ' Field (0,2) holds the record count, and data records begin at row 5. A count of
                ' 3 reads rows 5, 6 and 7. A count of 0 makes the range 5 to 4, so no rows are
                ' read.
                For iCurrent = 5 To CInt(CDbl(objRecords.getField(0, 2)) + 4) Step 1
                    ' When two formulas share a name, the first id read is kept and the later ones
                    ' are skipped.
                    If (Not p_dictFormulas.Contains(objRecords.getFieldByName(iCurrent, Constants.Formula.f_Name, 1))) Then
                        p_dictFormulas.Add(objRecords.getFieldByName(iCurrent, Constants.Formula.f_Name, 1), objRecords.getFieldByName(iCurrent, Constants.Formula.f_Id, 1))
                    End If
                Next

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Load_Users_Formula: " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Open Corporate Actions"
    Private Sub ShowCorporateInfo_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' intExch is filled through the ByRef argument. An empty identifier means no link is
        ' opened.
        Dim strData As String
        Dim strReportLink As String

        Dim intExch As Integer

        strData = GetSymbolFor_DetailsLink(intExch)

        If String.IsNullOrEmpty(strData) = False Then
            strReportLink = frmCorporateInfo.GetCorporateActionLink(LINK_CORPORATE_INFO, intExch, strData, EMPTY_STRING)
            OpenDefaultBrowser(strReportLink, EMPTY_STRING)
        End If

    End Sub
    ''' <summary>
    ''' Returns the identifier to put in a corporate link and sets the exchange through p_intExch.
    ''' Any exception, such as a non-numeric key part or a scrip that is not found, ends in an empty
    ''' string.
    ''' </summary>
    Private Function GetSymbolFor_DetailsLink(ByRef p_intExch As Integer) As String

        Try

            If Not mainWindow.dataGridViewInVM.SelectedItem Is Nothing Then
                Dim strData As String = GetMarketWatchKey()
                If strData IsNot Nothing Then
                    Dim arrstrKeySplits As String() = strData.Split("^"c)
                    ' The exchange is parsed before the branch, so the caller gets it even when an
                    ' empty string is returned for an unsupported exchange.
                    p_intExch = CType(arrstrKeySplits(1), Integer)

                    ' ZALVITRO links use the scrip token, with SLB contracts read as SLBContract, while
                    ' NSE links use the symbol. Any other exchange gets an empty string.
                    If arrstrKeySplits(1) = EX_ZALVITRO_VALUE Then
                        If arrstrKeySplits(2) <> MKT_SLB_VALUE Then
                            ' The scrip lookup takes exchange, token and market in that order,
                            ' converted from key parts 1, 0 and 2.
                            Dim objScrip As SecurityBase = CType(gCollScripsInMemory.GetScript(CType(arrstrKeySplits(1), Integer), CType(arrstrKeySplits(0), Long), CType(arrstrKeySplits(2), Integer)), Utilities.SecurityBase)
                            Return CType(objScrip.Token, String)
                        Else
                            Dim objScrip As SLBContract = CType(gCollScripsInMemory.GetScript(CType(arrstrKeySplits(1), Integer), CType(arrstrKeySplits(0), Long), CType(arrstrKeySplits(2), Integer)), Utilities.SLBContract)
                            Return objScrip.Token
                        End If

                    ElseIf (arrstrKeySplits(1) = EX_NSE_VALUE) Then
                        Dim objScrip As SecurityBase = CType(gCollScripsInMemory.GetScript(CType(arrstrKeySplits(1), Integer), CType(arrstrKeySplits(0), Long), CType(arrstrKeySplits(2), Integer)), Utilities.SecurityBase)
                        Return CType(objScrip.Symbol, String)

                    Else

                        Return String.Empty

                    End If
                Else
                    'Send all blank
                    Return String.Empty
                End If
            Else
                'Send all blank

                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function
    Private Sub ShowCorporateAnnouncement_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Same flow as the corporate info handler, but it builds the corporate announcement link.
        Dim strData As String
        Dim strReportLink As String

        Dim intExch As Integer

        strData = GetSymbolFor_DetailsLink(intExch)

        If String.IsNullOrEmpty(strData) = False Then
            strReportLink = frmCorporateInfo.GetCorporateActionLink(LINK_CORPORATE_ANNOUNCEMENT, intExch, strData, EMPTY_STRING)
            OpenDefaultBrowser(strReportLink, EMPTY_STRING)
        End If

    End Sub

    Private Sub ShowHistoricalCorporateAnnounceMent(ByVal sender As Object, ByVal e As EventArgs)
        ' Same flow, but it builds the historical corporate announcement link.
        Dim strData As String

        Dim strReportLink As String

        Dim intExch As Integer

        strData = GetSymbolFor_DetailsLink(intExch)

        If String.IsNullOrEmpty(strData) = False Then
            strReportLink = frmCorporateInfo.GetCorporateActionLink(LINK_HISTORICAL_CORP_ANNOUNCEMENT, intExch, strData, EMPTY_STRING)
            OpenDefaultBrowser(strReportLink, EMPTY_STRING)
        End If

    End Sub

    Private Sub ShowCorporateBoardMeetings_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Same flow, but it builds the board meeting link.
        Dim strData As String
        Dim strReportLink As String

        Dim intExch As Integer

        strData = GetSymbolFor_DetailsLink(intExch)

        If String.IsNullOrEmpty(strData) = False Then
            strReportLink = frmCorporateInfo.GetCorporateActionLink(LINK_CORPORATE_BOARD_MEETING, intExch, strData, EMPTY_STRING)
            OpenDefaultBrowser(strReportLink, EMPTY_STRING)
        End If

    End Sub

    Private Sub ShowInsiderTrading_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Same flow, but it builds the insider trading link.
        Dim strData As String
        Dim strReportLink As String

        Dim intExch As Integer

        strData = GetSymbolFor_DetailsLink(intExch)

        If String.IsNullOrEmpty(strData) = False Then
            strReportLink = frmCorporateInfo.GetCorporateActionLink(LINK_INSIDER_TRADING, intExch, strData, EMPTY_STRING)
            OpenDefaultBrowser(strReportLink, EMPTY_STRING)
        End If

    End Sub

#End Region

#Region " Event Handlers Methods "

#Region "Subroutine for 'Show Details' Context Menu"
    Private Sub ShowDetailsMarketWatchItem_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' No message is shown when no key is available, so nothing happens.
        Dim objScrip As SecurityBase
        Dim strKey As String
        strKey = GetMarketWatchKey()
        If strKey IsNot Nothing Then
            Dim arrstrKeys As String() = strKey.Split("^"c)
            ' A details page is opened only for ZALVITRO scrips outside the SLB market; everything else
            ' shows the not-available message.
            If arrstrKeys(1) = EX_ZALVITRO_VALUE Then
                If arrstrKeys(2) = MKT_SLB_VALUE Then
                    ShowMessageBox(Me, Messages.strDetailsNotAvailable, _sendForm, Me.Text, MessageBoxIcon.Asterisk)
                Else
                    objScrip = CType(gCollScripsInMemory.GetScript(CType(arrstrKeys(1), Integer), CType(arrstrKeys(0), Long), CType(arrstrKeys(2), Integer)), Utilities.SecurityBase)
                    ' If the scrip is not in memory, nothing is opened and no message is shown.
                    ' The link receives both the symbol and the full key, and the symbol is also
                    ' passed to the browser call.
                    If objScrip IsNot Nothing Then
                        OpenDefaultBrowser(frmCorporateInfo.GetCorporateActionLink(LINK_CORPORATE_ACTION, CType(arrstrKeys(1), Integer), objScrip.Symbol, strKey), objScrip.Symbol)
                    End If
                End If
            Else
                ShowMessageBox(Me, Messages.strDetailsNotAvailable, _sendForm, Me.Text, MessageBoxIcon.Asterisk)
            End If
        End If

    End Sub

#End Region

    Private Sub btnMarket_Movements_Main_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The market movement view is shown only when its main form exists. A Nothing argument is
        ' passed.
        If Not mMarket_Movements_Main_Form Is Nothing Then
            mMarket_Movements_Main_Form.ShowMarketMovement(Nothing)
        End If
    End Sub


    Private Sub SetUserAlertOnDetailClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The market watch key is converted to an alert key, and the key is passed on even when it
        ' is Nothing.
        Dim strDataFromContextMenu As String
        Dim strDataConvert As String

        strDataFromContextMenu = GetMarketWatchKey()
        strDataConvert = _moAlertHelper.ConvertMWKeyTo_AlertKey(strDataFromContextMenu)
        ' Each click creates a new alert form in add mode. It gets this form as owner only in
        ' workspace-window mode.
        Dim objAccessoriesSet As New frmUserAlerts
        objAccessoriesSet.UserAlertId = CType(ADD_MODE, String)
        objAccessoriesSet.Key = strDataConvert
        If gblnIsWorkspaceWindow Then
            objAccessoriesSet.Owner = Me
        End If
        objAccessoriesSet.Show()

    End Sub

    Private Sub btnNewOptionChain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Option chain is available only for markets beyond equity
        If GetValue(FIELD_MARKET) > MKT_EQUITY_VALUE Then
            Dim sc As ContractBase = Nothing
            ' The scrip comes from the selected exchange, token and market fields, not from the
            ' grid key. The exchange goes through GetExchangeId first.
            sc = CType(gCollScripsInMemory.GetScript(CInt(_moUserConfiguration.GetExchangeId(int_SelectedExchangeId)), long_SelectedScripToken, int_SelectedScripMarketId), Utilities.ContractBase)
            ' The scrip must carry an option type that is neither empty nor the SLB option type.
            If Not sc Is Nothing AndAlso sc.OptionType <> EMPTY_STRING AndAlso sc.OptionType <> Option_SLB Then
                ' Only one option-chain window is kept. A later click brings it to front without
                ' calling setExchangeMarket again, so it keeps the contract it was opened with.
                If (objfrmOptionAid Is Nothing) Then
                    objfrmOptionAid = New frmOptionAid
                    If gblnIsWorkspaceWindow Then
                        objfrmOptionAid.Owner = Me
                        objfrmOptionAid.IS_OpenInTab = False
                    End If
                    objfrmOptionAid.Show()
                    ' The contract key is id, exchange id and market id joined by PERM_DELIMETER.
                    ' The window is populated after Show.
                    objfrmOptionAid.setExchangeMarket(sc.Id & PERM_DELIMETER & CStr(sc.ExchangeId) & PERM_DELIMETER & CStr(sc.MarketId), sc)
                Else
                    objfrmOptionAid.BringToFront()
                End If
            Else
                MyMessage.Show(Messages.strOnlyOptionTrading, _sendForm, Me.Text, CustomDialogIcons.Information)
            End If
        Else
            MyMessage.Show(Messages.strMarketSelection, _sendForm, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Open Market Watch from search option 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Open_Market_Watch(ByVal sender As Object, ByVal e As EventArgs)
        ' The table is assumed missing until the check query returns a row whose first value is
        ' not Nothing. If the check throws, the flag stays True and creation is attempted.
        Dim blnCreateTable As Boolean = True
        Dim objUserConnection As SQLiteConnection

        Dim objGlobalConnection As New SQLiteConnection()
        Try
            UserSettings.OpenGlobalTable(objGlobalConnection)
            Dim objCommand As SQLiteCommand = objGlobalConnection.CreateCommand()
            objCommand.CommandText = SQL_CHECK_MULTILEG_MW_TABLE
            Using objReader As SQLiteDataReader = objCommand.ExecuteReader()
                While objReader.Read()
                    If objReader.GetValue(0) IsNot Nothing Then blnCreateTable = False
                End While
            End Using
            objGlobalConnection.Close()
            Logger.WriteLog(EMPTY_STRING)
        Catch ex As Exception
            objGlobalConnection.Close()
        End Try

        objUserConnection = New SQLiteConnection()
        ' The multi-leg table is created in the user's database, opened by user id, and then in
        ' the global database. Each attempt is caught and logged on its own, so one failure does
        ' not stop the other.
        If blnCreateTable Then
            Dim objGlobalTableConnection As SQLiteConnection
            Try
                Dim strQuery As String = SQL_CREATE_MULTILEG_MW_TABLE
                UserSettings.OpenTable(objUserConnection, gMyUserSetting.UserId)
                Dim objCreateCommand As SQLiteCommand = objUserConnection.CreateCommand()
                objCreateCommand.CommandText = strQuery
                objCreateCommand.ExecuteScalar()
                objUserConnection.Close()
                objCreateCommand = Nothing
            Catch ex As Exception
                Logger.WriteLog("Error while creating MultiLeg MarketWatch table in user database: " & ex.StackTrace & ex.Message)
                objUserConnection.Close()
            End Try

            objGlobalTableConnection = New SQLiteConnection()
            Try
                UserSettings.OpenGlobalTable(objGlobalTableConnection)
                Dim objGlobalCommand As SQLiteCommand = objGlobalTableConnection.CreateCommand()
                objGlobalCommand.CommandText = SQL_CREATE_MULTILEG_MW_TABLE
                objGlobalCommand.ExecuteScalar()
                objGlobalTableConnection.Close()
                objGlobalCommand = Nothing
            Catch ex As Exception
                Logger.WriteLog("Error while creating MultiLeg MarketWatch table in global database: " & ex.StackTrace & ex.Message)
                objGlobalTableConnection.Close()
            End Try
        End If

        ' Only markets above equity open the watch. Every other market shows the SLB message.
        If GetValue(FIELD_MARKET) > MKT_EQUITY_VALUE Then
            OpenMarketWatch()
        ElseIf GetValue(FIELD_MARKET) = MKT_SLB_VALUE Then
            MyMessage.Show(Messages.strSLBMWMessage, _sendForm, Me.Text, CustomDialogIcons.Information)
        Else
            MyMessage.Show(Messages.strSLBMWMessage, _sendForm, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' After selecting Scrips, this function is called to open marketwatch.
    ''' Value in TextBox and Filters will be taken as search filters.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OpenMarketWatch()

        ' Rebuilds _mdctscrip_Collection from the current filters before it is checked below.
        GetScripsList()

        ' Code to add TemporaryMarketWatchObject
        If _mdctscrip_Collection IsNot Nothing AndAlso _mdctscrip_Collection.Count > 0 Then

            ' A temporary watch is built only when the search found at least one scrip. It is
            ' named with the TemporaryMarketWatch prefix followed by the name field's text.
            objMWSearchEventArgs = New Search.SearchEventArgs(_mdctscrip_Collection, Nothing, EMPTY_STRING)
            objTemporaryMW = New NewTemporaryMW(TemporaryMarketWatch & GetValue(Constants.General.FIELD_NAME), objMWSearchEventArgs, TSW_TEMP_MW, False, False, True)

        End If

        ' For the SLB market the message is shown after the watch step. That step may already have
        ' built a watch if scrips were found.
        If GetValue(Constants.General.FIELD_MARKET) = MKT_SLB_VALUE Then
            MyMessage.Show(Messages.strSLBMWMessage, _sendForm, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub

#Region "Scrip Collection, Select Script for Marketaid or Snap Quote"


    ''' <summary>
    ''' This function is used to return scrips according to Search Filters selected and the value inside TextBox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetScripsList()
        ' Reads exchange, market, name and product type from the form's search fields.
        Dim strExchange As String
        Dim strMarket As String
        Dim strSearch As String
        Dim lngToken As Long
        Try

            strExchange = CType(GetValue(Constants.General.FIELD_EXCHANGE), String)
            strMarket = CType(GetValue(Constants.General.FIELD_MARKET), String)
            strSearch = CType(GetValue(Constants.General.FIELD_NAME), String)
            ' The product type value is used only by the currency and derivative search below.
            lngToken = CLng(GetValue(FIELD_PRODUCTTYPE))

            ' A fresh collection is created on each call, so results from earlier searches are
            ' dropped.
            _mdctscrip_Collection = New ScriptCollection

            ' For these two exchanges, an equity selection searches the derivative market instead:
            ' futures first, then the selected scrip, then options. A market other than equity,
            ' currency or derivative searches nothing and leaves the collection empty. Other
            ' exchanges search the requested market directly.
            If strExchange = EX_ZALVITRO_VALUE OrElse strExchange = EX_NSE_VALUE Then 'ZALVITRO does not have cash Market so index and future market have to be handled separately
                If strMarket = MKT_EQUITY_VALUE Then
                    'searching Futures
                    gCollScripsInMemory.GetScrips(CInt(strExchange), MKT_DERIVATIVE_VALUE, strSearch, _mdctscrip_Collection, CONST_FUTURE, True)
                    Try
                        ' The selected scrip is added separately so that it can be found even when the search does not return it.
                        Dim strScripToken As String = CType(GetValue(FIELD_TOKEN), String)

                        ' If adding the selected scrip fails, the error is logged and the options
                        ' search still runs.
                        _mdctscrip_Collection.Add(gCollScripsInMemory.GetScript(CInt(strExchange), CInt(strMarket), strSearch, strScripToken))
                    Catch ex As Exception
                        Logger.WriteLog("Error in GetScripList adding selected Scrip to Dictionary : " & ex.Message)
                    End Try

                    'searching options
                    gCollScripsInMemory.GetScrips(CInt(strExchange), MKT_DERIVATIVE_VALUE, strSearch, _mdctscrip_Collection, CONST_OPTION, True)
                ElseIf strMarket = MKT_CURRENCY_VALUE OrElse strMarket = MKT_DERIVATIVE_VALUE Then
                    'searching Currency or Derivative' scripts
                    gCollScripsInMemory.GetScrips(CInt(strExchange), CInt(strMarket), strSearch, lngToken, _mdctscrip_Collection, EMPTY_STRING, False)
                End If
            Else : gCollScripsInMemory.GetScrips(CInt(strExchange), CInt(strMarket), strSearch, _mdctscrip_Collection, EMPTY_STRING, False) : End If
        Catch ex As Exception
            ' On failure the error is logged, and the collection keeps whatever was added before
            ' the error.
            Logger.WriteLog("Error in GetScrip Search : " & ex.Message)
        End Try

    End Sub

#End Region
#End Region

End Class

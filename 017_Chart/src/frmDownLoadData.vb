' Lets the user pick an exchange and market, search a local SQLite masters database for securities
' or contracts, tick up to five results and fetch their data for a date range. Choosing a market
' switches the form between a narrow equity layout with a series combo and a wider layout with
' instrument, expiry and option combos, then refills the search choices. Refresh and download each
' run on a worker thread kept in mobjPrgBarThread, and reach the controls through Me.Invoke with
' delShowStatus and MethodInvoker delegates. The download asks ZALRORO which token dates are
' missing and requests them from the server. The reply arrives in insertIntoZALRORO, which writes
' it to a file through ZALRORO.
Imports Constants

Public Class frmDownLoadData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opened lazily by ConnectToSQLLite on first use and shared by every query method.
    ''' DisconnectSqlLite sets it back to Nothing when the form closes.
    ''' </summary>
    Private mobjSQLLiteCon As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Built by btnAdd_Click as "id^exchange^market" strings, then read on the worker thread by
    ''' getDataFromZALRORO. It is replaced with a new list on each Add click.
    ''' </summary>
    Private mobjTokenList As ArrayList
    ''' <summary>
    ''' A single slot shared by the refresh thread and the download thread, so starting either one
    ''' aborts whichever thread is still held here.
    ''' </summary>
    Private mobjPrgBarThread As System.Threading.Thread
    ''' <summary>
    ''' Created once through GetInstance on the first download that needs the server, then reused by
    ''' later downloads.
    ''' </summary>
    Private mobjGetdaForStocks As DataForStocks.GetDataForStocks
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Passed to GetDataFromServer so the server's reply text is handed to insertIntoZALRORO.
    ''' </summary>
    Private mobjHTTPResponseDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf insertIntoZALRORO)
    ''' <summary>
    ''' Lets worker threads update lblProgress through Me.Invoke, because Displaymsg touches
    ''' controls.
    ''' </summary>
    Private ShowStatus As New delShowStatus(AddressOf Displaymsg)
    ''' <summary>
    ''' Set to the selected market id, as a string, when Add is clicked.
    ''' </summary>
    Private mstrSelMkt As String

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Hands both combos to OnExchangesChanged for the newly chosen exchange. Selecting the
        ' first market then raises cboMarket_SelectedIndexChanged whenever the index actually
        ' changes, so the layout and choices follow the new exchange.
        mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, , , )
        cboMarket.SelectedIndex = 0
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)


        ' Layout must be switched before filling. The equity branch clears cboInstType and the
        ' expiry text, and FillControlsOnMarketChange then fills only the combos that are visible
        ' for that market.
        EnableDisableControlsBasedOnMarket(lintExchangeId, lintMarketId)
        FillControlsOnMarketChange(lintExchangeId, lintMarketId)
    End Sub
    ''' <summary>
    ''' The Integer ids from the caller are converted to String here, and the market is compared
    ''' with General.MKT_EQUITY_VALUE. Equity narrows the form to 728 and shows only Series. Any
    ''' other market widens it to 978 and shows the instrument, expiry and option controls instead.
    ''' </summary>
    Private Sub EnableDisableControlsBasedOnMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        If pstrMarketId = General.MKT_EQUITY_VALUE Then
            cboInstType.Items.Clear()
            Me.Width = 728
            lblInstType.Visible = False
            cboInstType.Visible = False
            lblExpiryDate.Visible = False
            ' Clearing the expiry keeps a date picked under another market from reaching
            ' SearchContract or the query.
            ctlExpiryDate.ExpiryDate = ""
            ctlExpiryDate.Visible = False
            lblOptionType.Visible = False
            cboOptionType.Visible = False
            cboSeries.Visible = True
            lblSeries.Visible = True
        Else
            Me.Width = 978
            lblInstType.Visible = True
            cboInstType.Visible = True
            lblExpiryDate.Visible = True
            ctlExpiryDate.Visible = True
            lblOptionType.Visible = True
            cboOptionType.Visible = True
            cboSeries.Visible = False
            lblSeries.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Symbols are refreshed for every market. Derivative combos are filled only for non-equity
    ''' markets. Series offers only EQ for ZALVITRO, and EQ and BE otherwise.
    ''' </summary>
    Private Sub FillControlsOnMarketChange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        'Fill Symbols
        txtSymbol.Choices = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(pintExchangeId, pintMarketId)

        ' The symbol list was just filled for the whole market. The combos below cascade from it:
        ' instrument names first, then option types keyed on the instrument text, then expiry
        ' dates.
        If pintMarketId <> General.MKT_EQUITY_VALUE Then
            'Fill Instrument Type 
            cboInstType.Items.Clear()
            cboInstType.Items.AddRange(mobjBusinessLogic.ScriptDetails.FetchInstrumentNames(pintExchangeId, pintMarketId, 0))

            'Fill Option Type
            mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, pintExchangeId, cboInstType.Text, True)

            'Fill Expiry date combo
            ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(pintExchangeId, pintMarketId)

        Else
            If pintExchangeId = General.EX_ZALVITRO_VALUE Then
                cboSeries.Items.Clear()
                cboSeries.Items.Add("EQ")
            Else
                cboSeries.Items.Clear()
                cboSeries.Items.Add("EQ")
                cboSeries.Items.Add("BE")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Changing the instrument narrows the symbol choices to that instrument type and refills the
    ''' option types that are valid for it on the current exchange.
    ''' </summary>
    Private Sub cboInstType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInstType.SelectedIndexChanged
        txtSymbol.Choices = mobjBusinessLogic.ScriptDetails.GetScriptSymbols( _
                            mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), _
                            cboInstType.Text)

        'Fill Instrument Type Options
        mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange( _
                            cboOptionType, mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), _
                            cboInstType.Text, True)

    End Sub
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged

    End Sub
    Private Sub frmDownLoadData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both date pickers stop at yesterday, so a range can never include today.
        Me.FrmDt.MaxDate = System.DateTime.Now.AddDays(-1)
        Me.toDt.MaxDate = System.DateTime.Now.AddDays(-1)

        mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
        mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
        ' Pressing Enter anywhere on the form runs a search through btnRefresh.
        Me.AcceptButton = btnRefresh
        txtSymbol.Text = ""
        cboExchange.Focus()
        ' Selecting the first exchange triggers the exchange-then-market cascade, which sets the
        ' layout and fills the choices before the user acts.
        cboExchange.SelectedIndex = 0
    End Sub
    Private Sub frmDownloadData_keyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Runs on the thread started by btnRefresh_Click. It checks that an exchange and a market are
    ''' chosen, then does all UI work through Me.Invoke. The Download button stays hidden while the
    ''' search runs.
    ''' </summary>
    Private Sub RefreshForm()
        If Me.cboExchange.SelectedIndex < 0 Then
            ShowMessageBox("Please Select An Exchange", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Me.cboMarket.SelectedIndex < 0 Then
            ShowMessageBox("Please Select A Market", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Any failure from the search is swallowed here. Because of the Finally block, the status
        ' label is still cleared and the Download button is re-shown whether or not the search
        ' threw.
        Try

            Me.Invoke(ShowStatus, "Searching", True)
            Me.Invoke(New delShowStatus(AddressOf ShowHideDownLoadBtn), "", False)
            Me.Invoke(New MethodInvoker(AddressOf SearchOnUIThread))
        Catch ex As Exception
        Finally
            Me.Invoke(ShowStatus, "", False)
            ' ShowHideDownLoadBtn shows Add only when the search produced at least one row, so an
            ' empty result keeps it hidden.
            Me.Invoke(New delShowStatus(AddressOf ShowHideDownLoadBtn), "", True)
            ' Aborts only when this method is running on the refresh thread. Aborting the current
            ' thread ends it at this point.
            If mobjPrgBarThread Is System.Threading.Thread.CurrentThread Then stopPrgThread()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the combos and fills the list view. Called through Me.Invoke so it runs on the UI thread.
    ''' </summary>
    Private Sub SearchOnUIThread()
        ' Branches on the market id. Equity searches the Securities table with the series, and
        ' every other market searches the contract table chosen for that exchange and market.
        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        If lintMarketId = General.MKT_EQUITY_VALUE Then
            SearchSecurities(lintExchangeId, lintMarketId, txtSymbol.Text, cboSeries.Text)
        Else
            SearchContract(lintExchangeId, lintMarketId, cboInstType.Text, cboOptionType.Text, ctlExpiryDate.ExpiryDate, txtSymbol.Text)
        End If
    End Sub

    ''' <summary>
    ''' Clears rows and columns, then builds columns in exactly the order the Assign methods add
    ''' sub-items: a market id above General.MKT_EQUITY_VALUE gets the contract columns and anything
    ''' else gets the securities columns. The Token column has width 0, so it is carried but not
    ''' shown.
    ''' </summary>
    Private Sub FillListViewHeaders(ByVal lintExchangeID As Integer, ByVal pintMarketID As Integer)
        lvwSearchedContracts.Clear()
        If pintMarketID > General.MKT_EQUITY_VALUE Then

            With lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .MultiSelect = True
                .Visible = True
                .Enabled = True
                .Columns.Add("Id", 20, HorizontalAlignment.Right)
                .Columns.Add("Token", 0, HorizontalAlignment.Right)
                .Columns.Add("Name", 300, HorizontalAlignment.Left)
                .Columns.Add("Instrument Name", 100, HorizontalAlignment.Left)
                .Columns.Add("Symbol", 100, HorizontalAlignment.Left)
                .Columns.Add("Expiry Date", 100, HorizontalAlignment.Left)
                .Columns.Add("Strike Price", 100, HorizontalAlignment.Right)
                .Columns.Add("Option Type", 100, HorizontalAlignment.Left)
            End With
        Else
            With lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .MultiSelect = True
                .Enabled = True
                .Columns.Add("Id", 20, HorizontalAlignment.Right)
                .Columns.Add("Token", 0, HorizontalAlignment.Left)
                .Columns.Add("Name", 300, HorizontalAlignment.Left)
                .Columns.Add("Symbol", 100, HorizontalAlignment.Left)
                .Columns.Add("Series", 50, HorizontalAlignment.Left)
                ' Filled from BSCScriptName and BSCGroupName in AssignSecuritiesToListView. The
                ' Token column before it receives BSCScripCode.
                .Columns.Add("ZALVITROScriptName", 100, HorizontalAlignment.Left)
                .Columns.Add("ZALVITROGroupName", 100, HorizontalAlignment.Left)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns a SELECT over Securities, or Nothing when that table is absent. If building the
    ''' query throws, it returns whatever SQL had been appended to lstrSQL so far. Text filters are
    ''' prefix matches, and each apostrophe is doubled so a value like O'NEIL becomes O''NEIL inside
    ''' the quotes.
    ''' </summary>
    Private Function GetSecurities(ByVal pintExchangeID As Integer, _
                                   ByVal pstrSymbol As String, _
                                   ByVal pstrSeries As String, _
                                   Optional ByVal pstrZALVITROGroupName As String = "", _
                                   Optional ByVal pstrCompanyName As String = "") As String
        Dim lstrSQL As New Text.StringBuilder
        Dim lstrWhereClause As New Text.StringBuilder
        Dim lstrQuery As String

        Try
            If mobjSQLLiteCon Is Nothing Then ConnectToSQLLite()
            If Utilities.LocalDbUtility.DoesTableExist("Securities", mobjSQLLiteCon) Then
                'Start building SQL

                lstrSQL.Append("SELECT * FROM Securities  ")

                ' Starting with 1=1 keeps the clause non-empty, so every later Trim.Length test is
                ' true and each condition gets its leading AND.
                lstrWhereClause.Append(" WHERE 1=1 ")
                ' Marks where the company filter begins so it can be copied into the BscScripCode
                ' alternative below.
                Dim lintCompanyStart As Integer = lstrWhereClause.Length

                If pstrCompanyName.Trim.Length > 0 Then
                    If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" AND ")
                    lstrWhereClause.Append(" ( ")
                    lstrWhereClause.Append(SecurityBean.f_CompanyName & " LIKE '" & pstrCompanyName.Replace("'", "''") & "%'")

                    If pstrZALVITROGroupName.Trim.Length > 0 Then
                        If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(ZALVITROSecurityBean.f_GroupName & " LIKE '" & pstrZALVITROGroupName.Replace("'", "''") & "%'")
                    End If

                    lstrWhereClause.Append(" ) ")
                End If

                ' Holds only the company group, including its leading " AND ". It stays empty when
                ' no company name is given.
                Dim lstrCompanyFilter As String = lstrWhereClause.ToString(lintCompanyStart, lstrWhereClause.Length - lintCompanyStart)
                If pstrSymbol.Trim.Length > 0 Then
                    If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" AND ")
                    lstrWhereClause.Append(" ( ")
                    lstrWhereClause.Append(SecurityBean.f_Symbol & " LIKE '" & pstrSymbol.Replace("'", "''") & "%'")

                    If pstrZALVITROGroupName.Trim.Length > 0 Then
                        If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(ZALVITROSecurityBean.f_GroupName & " LIKE '" & pstrZALVITROGroupName.Replace("'", "''") & "%'")
                    End If
                    lstrWhereClause.Append(" ) ")
                End If
                ' Everything appended from here on holds the series and exchange conditions, which
                ' are copied again into the OR group.
                Dim lintFilterStart As Integer = lstrWhereClause.Length

                If pstrSeries.Trim.Length > 0 Then
                    If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" AND ")
                    lstrWhereClause.Append(SecurityBean.f_Series & " LIKE '" & pstrSeries.Replace("'", "''") & "%'")
                End If

                ' An exchange id of 0 adds no exchange condition. Only ZALVITRO and NSE add one;
                ' any other id leaves the rows unfiltered by exchange.
                If pintExchangeID <> 0 Then
                    If pintExchangeID = General.EX_ZALVITRO_VALUE Then
                        If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" AND ")
                        ' Rows holding -1 in the exchange's code column are excluded: the script
                        ' code for ZALVITRO, the token for NSE.
                        lstrWhereClause.Append(SearchConstants.PARAMSCRIPTCODE & " <> -1 ")
                        If pstrZALVITROGroupName.Trim.Length > 0 Then
                            If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" AND ")
                            lstrWhereClause.Append(ZALVITROSecurityBean.f_GroupName & " LIKE '" & pstrZALVITROGroupName.Replace("'", "''") & "%'")
                        End If
                    ElseIf pintExchangeID = General.EX_NSE_VALUE Then
                        If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(NSESecurityBean.f_Token & " <> -1 ")
                    End If
                End If

                ' AND binds tighter than OR in SQL, so this group is an alternative to every
                ' earlier condition. It repeats the company, series and exchange filters, so only
                ' the symbol condition is replaced by the BscScripCode match.
                If pstrSymbol.Trim.Length > 0 Then
                    ' For example, symbol ABC, series EQ and NSE give: WHERE 1=1 AND ( symbol LIKE
                    ' 'ABC%' ) AND series LIKE 'EQ%' AND token <> -1 OR ( BscScripCode LIKE 'ABC%'
                    ' AND series LIKE 'EQ%' AND token <> -1 ).
                    Dim lstrOtherFilters As String = lstrCompanyFilter & lstrWhereClause.ToString(lintFilterStart, lstrWhereClause.Length - lintFilterStart)
                    If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" OR ")
                    lstrWhereClause.Append(" ( ")
                    lstrWhereClause.Append(" BscScripCode LIKE '" & pstrSymbol.Replace("'", "''") & "%' ")
                    If pstrZALVITROGroupName.Trim.Length > 0 Then
                        If lstrWhereClause.ToString.Trim.Length > 0 Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(ZALVITROSecurityBean.f_GroupName & " LIKE '" & pstrZALVITROGroupName.Replace("'", "''") & "%'")
                    End If
                    lstrWhereClause.Append(lstrOtherFilters)
                    lstrWhereClause.Append(" ) ")
                End If


                lstrSQL.Append(lstrWhereClause)
                lstrQuery = lstrSQL.ToString

                Return lstrQuery
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Trace.WriteLine("Error while building query for fetching Securities.")
        End Try
        Return lstrSQL.ToString
    End Function

    ''' <summary>
    ''' Always passes empty group and company names, so the search narrows only by symbol, series
    ''' and exchange.
    ''' </summary>
    Private Sub SearchSecurities(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String)
        Dim lstrQuery As String
        Dim lstrGroupName As String = ""
        Dim lstrCompanyName As String = ""


        FillListViewHeaders(pintExchangeID, pintMarketID)

        ' Lets the new column headers paint before the query runs.
        Application.DoEvents()

        lstrQuery = GetSecurities(pintExchangeID, pstrSymbol, pstrSeries, lstrGroupName, lstrCompanyName)
        AssignSecuritiesToListView(pintExchangeID, lstrQuery, pintMarketID)


        lvwSearchedContracts.Select()
    End Sub

    ''' <summary>
    ''' Expects mobjSQLLiteCon to exist, which GetSecurities ensures by calling ConnectToSQLLite. It
    ''' reopens the connection if closed and runs the query. Sub-items are added in the securities
    ''' column order, with DBNull written as an empty string.
    ''' </summary>
    Private Sub AssignSecuritiesToListView(ByVal pintExchangeId As Integer, ByVal pstrQuery As String, ByVal pintMarketId As Integer)

        If mobjSQLLiteCon.State = ConnectionState.Closed Then mobjSQLLiteCon.Open()
        Dim lSQLCmd As New Finisar.SQLite.SQLiteCommand
        Dim lobjSQLDataReader As Finisar.SQLite.SQLiteDataReader

        lSQLCmd.Connection = mobjSQLLiteCon
        lSQLCmd.CommandType = CommandType.Text
        lSQLCmd.CommandText = pstrQuery
        lobjSQLDataReader = lSQLCmd.ExecuteReader()
        Try

        Dim lobjItem As ListViewItem

        Do While lobjSQLDataReader.Read()
            lobjItem = New ListViewItem()

            ' Rows whose Id is 10000000 or more are read but not listed.
            If CInt(lobjSQLDataReader.Item(SecurityBean.f_Id)) < 10000000 Then

                ' The row's Id becomes the item text, and btnAdd_Click later passes it to
                ' GetScript as the lookup key.
                lobjItem.Text = lobjSQLDataReader.Item(SecurityBean.f_Id)
                If Not IsDBNull(lobjSQLDataReader.Item("BSCScripCode")) Then
                    lobjItem.SubItems.Add(lobjSQLDataReader.Item("BSCScripCode"))
                Else
                    lobjItem.SubItems.Add("")
                End If

                If Not IsDBNull(lobjSQLDataReader.Item(SecurityBean.f_CompanyName)) Then
                    lobjItem.SubItems.Add(lobjSQLDataReader.Item(SecurityBean.f_CompanyName))
                Else
                    lobjItem.SubItems.Add("")
                End If

                If Not IsDBNull(lobjSQLDataReader.Item(SecurityBean.f_Symbol)) Then
                    lobjItem.SubItems.Add(lobjSQLDataReader.Item(SecurityBean.f_Symbol))
                Else
                    lobjItem.SubItems.Add("")
                End If

                If Not IsDBNull(lobjSQLDataReader.Item(SecurityBean.f_Series)) Then
                    lobjItem.SubItems.Add(lobjSQLDataReader.Item(SecurityBean.f_Series))
                Else
                    lobjItem.SubItems.Add("")
                End If

                If Not IsDBNull(lobjSQLDataReader.Item("BSCScriptName")) Then
                    lobjItem.SubItems.Add(lobjSQLDataReader.Item("BSCScriptName"))
                Else
                    lobjItem.SubItems.Add("")
                End If
                If Not IsDBNull(lobjSQLDataReader.Item("BSCGroupName")) Then
                    lobjItem.SubItems.Add(lobjSQLDataReader.Item("BSCGroupName"))
                Else
                    lobjItem.SubItems.Add("")
                End If
                lvwSearchedContracts.Items.Add(lobjItem)
            End If
        Loop
        Finally
            ' The reader and command are released even if reading a row throws.
            lobjSQLDataReader.Close()
            lSQLCmd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless both ids are positive. The wait cursor is reset in Finally, and any
    ''' exception is swallowed, leaving whatever rows were already added.
    ''' </summary>
    Private Sub SearchContract(ByVal pintExchangeID As Integer, ByVal pintMarketId As Integer, _
                                ByVal pstrInstrumentType As String, ByVal pstrOptionType As String, _
                                ByVal pstrExpiryDate As String, ByVal pstrSymbol As String)

        Try
            Me.Cursor = Cursors.WaitCursor
            If pintExchangeID > 0 AndAlso pintMarketId > 0 Then

                FillListViewHeaders(pintExchangeID, pintMarketId)
                Application.DoEvents()
                Dim lstrQuery As String
                lstrQuery = GetContracts(pintExchangeID, pintMarketId, pstrInstrumentType, pstrOptionType, pstrExpiryDate, pstrSymbol)
                AssignContractToListView(pintExchangeID, lstrQuery, pintMarketId)
                Me.Cursor = Cursors.Default
                lvwSearchedContracts.Select()

            End If

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub
    ''' <summary>
    ''' The market id arrives as a String. MyContractFieldNameColl supplies the table and column
    ''' names for this exchange and market. Returns Nothing when that table does not exist,
    ''' otherwise SELECT * with an AND condition for each non-blank filter.
    ''' </summary>
    Private Function GetContracts(ByVal pintExchangeID As Integer, ByVal pintMarketId As String, ByVal pstrInstType As String, _
                      ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, ByVal pstrSymbol As String) As String

        Dim lstrSQLSelect As New Text.StringBuilder
        Dim lstrSQLWhere As New Text.StringBuilder


        If mobjSQLLiteCon Is Nothing Then ConnectToSQLLite()
        Dim lobjMyContractFieldName As Utilities.MyContractFieldName = mobjBusinessLogic.ScriptDetails.MyContractFieldNameColl(pintExchangeID, pintMarketId)
        If Utilities.LocalDbUtility.DoesTableExist(lobjMyContractFieldName.TableName, mobjSQLLiteCon) Then

            lstrSQLSelect.Append("SELECT * FROM  " & lobjMyContractFieldName.TableName & " WHERE 1=1 ")


            If pstrInstType.Trim.Length > 0 AndAlso pstrInstType.Trim <> "" Then
                lstrSQLWhere.Append(" AND ")
                lstrSQLWhere.Append(lobjMyContractFieldName.InstrumentName)
                lstrSQLWhere.Append("  = '" & pstrInstType.Replace("'", "''") & "' ")
            End If

            If pstrOptionType.Trim.Length > 0 AndAlso pstrOptionType.Trim <> "" Then
                lstrSQLWhere.Append(" AND ")
                lstrSQLWhere.Append(lobjMyContractFieldName.OptionType)
                ' The option type XX also matches rows with an empty option type. Any other value
                ' must match exactly.
                If pstrOptionType.Trim.ToUpper = "XX" Then
                    lstrSQLWhere.Append("  IN ( '" & pstrOptionType.Replace("'", "''") & "', '') ")
                Else
                    lstrSQLWhere.Append("  = '" & pstrOptionType.Replace("'", "''") & "' ")
                End If
            End If

            If pstrExpiryDate.Trim.Length > 0 AndAlso pstrExpiryDate.Trim <> "" Then
                lstrSQLWhere.Append(" AND ")
                lstrSQLWhere.Append(lobjMyContractFieldName.ExpiryDate)
                ' The expiry text is converted to its stored long form by
                ' GetLongExpiryDateForScript and compared unquoted as a number.
                lstrSQLWhere.Append(" = " & mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(pintExchangeID, pstrExpiryDate.Trim, pintMarketId))
            End If

            If pstrSymbol.Trim.Length > 0 AndAlso pstrSymbol.Trim <> "" Then
                lstrSQLWhere.Append(" AND ")
                lstrSQLWhere.Append(lobjMyContractFieldName.Symbol)
                ' The symbol is a prefix match, like the securities search.
                lstrSQLWhere.Append("  LIKE '" & pstrSymbol.Replace("'", "''") & "%' ")

            End If
            lstrSQLSelect.Append(lstrSQLWhere.ToString)

            Return lstrSQLSelect.ToString

        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Reads the query results using the same field mapping as GetContracts and adds sub-items in
    ''' the contract column order. Exceptions are swallowed, so the list keeps whatever rows were
    ''' added before a failure.
    ''' </summary>
    Private Sub AssignContractToListView(ByVal pintExchangeID As Integer, ByVal pstrQuery As String, ByVal pintMarketId As Integer)
        Try
            If mobjSQLLiteCon Is Nothing Then ConnectToSQLLite()

            Dim lobjSQLCmd As New Finisar.SQLite.SQLiteCommand
            lobjSQLCmd.Connection = mobjSQLLiteCon
            lobjSQLCmd.CommandText = pstrQuery.Trim
            Dim lobjSQLDataReader As Finisar.SQLite.SQLiteDataReader = lobjSQLCmd.ExecuteReader()
            Try
            Dim lobjMyContractFieldName As Utilities.MyContractFieldName = mobjBusinessLogic.ScriptDetails.MyContractFieldNameColl(pintExchangeID, pintMarketId)

            Do While lobjSQLDataReader.Read()
                Dim lobjItem As New ListViewItem
                ' Rows whose token is 9999996 or more are read but not listed.
                If CInt(lobjSQLDataReader.Item(lobjMyContractFieldName.Token)) < 9999996 Then

                    lobjItem.Text = lobjSQLDataReader.Item(lobjMyContractFieldName.Id)

                    If Not IsDBNull(lobjSQLDataReader.Item(lobjMyContractFieldName.Token)) Then
                        lobjItem.SubItems.Add(lobjSQLDataReader.Item(lobjMyContractFieldName.Token))
                    Else
                        lobjItem.SubItems.Add("")
                    End If

                    ' A Name mapping of "0" means this table has no name column, so an empty cell
                    ' keeps the later columns aligned.
                    If lobjMyContractFieldName.Name <> "0" Then
                        If Not IsDBNull(lobjSQLDataReader.Item(lobjMyContractFieldName.Name)) Then
                            lobjItem.SubItems.Add(lobjSQLDataReader.Item(lobjMyContractFieldName.Name))
                        Else
                            lobjItem.SubItems.Add("")
                        End If
                    Else
                        lobjItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(lobjMyContractFieldName.InstrumentName)) Then
                        lobjItem.SubItems.Add(lobjSQLDataReader.Item(lobjMyContractFieldName.InstrumentName))
                    Else
                        lobjItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(lobjMyContractFieldName.Symbol)) Then
                        lobjItem.SubItems.Add(lobjSQLDataReader.Item(lobjMyContractFieldName.Symbol))
                    Else
                        lobjItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(lobjMyContractFieldName.DisplayExpiryDate)) Then
                        lobjItem.SubItems.Add(Utilities.UtilitiesHelper.UtilityScript.GetFormatedExpiryDate(CStr(lobjSQLDataReader.Item(lobjMyContractFieldName.DisplayExpiryDate))))
                    Else
                        lobjItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(lobjMyContractFieldName.StrikePrice)) Then
                        ' Stored strike prices are divided by 100 for display, so a stored 150000
                        ' shows as 1500.
                        lobjItem.SubItems.Add(lobjSQLDataReader.Item(lobjMyContractFieldName.StrikePrice) / 100)
                    Else
                        lobjItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(lobjMyContractFieldName.OptionType)) Then
                        lobjItem.SubItems.Add(lobjSQLDataReader.Item(lobjMyContractFieldName.OptionType))
                    Else
                        lobjItem.SubItems.Add("")
                    End If

                    lvwSearchedContracts.Items.Add(lobjItem)
                End If
            Loop
            Finally
                lobjSQLDataReader.Close()
                lobjSQLCmd.Dispose()
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the masters database file in the application folder. New=False asks the provider not
    ''' to create a new database, and Synchronous=False is passed through to the provider. Errors
    ''' are swallowed, so callers may still find the connection Nothing or not open afterwards.
    ''' </summary>
    Private Sub ConnectToSQLLite()
        Try
            If mobjSQLLiteCon Is Nothing Then
                mobjSQLLiteCon = New Finisar.SQLite.SQLiteConnection
                mobjSQLLiteCon.ConnectionString = "Data Source=" & Application.StartupPath & "\" & General.DATABASE_MASTERS & ".db;New=False;Synchronous=False"
                mobjSQLLiteCon.Open()
            Else
                If mobjSQLLiteCon.State = ConnectionState.Closed Then mobjSQLLiteCon.Open()
                ' A connection that fails to reach Open is dropped, so the next call builds a new
                ' one.
                If mobjSQLLiteCon.State <> ConnectionState.Open Then
                    mobjSQLLiteCon = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DisconnectSqlLite()
        Try
            If Not mobjSQLLiteCon Is Nothing Then
                If mobjSQLLiteCon.State <> ConnectionState.Closed Then mobjSQLLiteCon.Close()
                ' Clearing the reference makes the next ConnectToSQLLite create a fresh
                ' connection.
                mobjSQLLiteCon = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closes the database first, then aborts any refresh or download thread still held in
    ''' mobjPrgBarThread.
    ''' </summary>
    Private Sub frmDownLoadData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        DisconnectSqlLite()
        stopPrgThread()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Only one background job is kept: a refresh or download still in progress is aborted
        ' before the new search starts.
        If mobjPrgBarThread IsNot Nothing Then
            mobjPrgBarThread.Abort()
            mobjPrgBarThread = Nothing
        End If
        mobjPrgBarThread = New System.Threading.Thread(AddressOf RefreshForm)
        mobjPrgBarThread.Start()
    End Sub

    ''' <summary>
    ''' Validates the date range and the checked rows, resolves each checked row through GetScript
    ''' into an "id^exchange^market" entry, and starts getDataFromZALRORO on a new thread. Exchange
    ''' and market combos stay disabled until onNoDataFound or a failure here re-enables them.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try

            ' Equal dates pass, so a one-day range is allowed.
            If FrmDt.Value > toDt.Value Then
                ShowMessageBox("To date should be greater than from date", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                toDt.Focus()
                Exit Sub
            End If

            ' The list is reset before the count checks, so an early exit leaves it empty.
            mobjTokenList = New ArrayList
            If Me.lvwSearchedContracts.CheckedItems.Count > 5 Then
                ShowMessageBox("Select any Five Symbols", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If Me.lvwSearchedContracts.CheckedItems.Count > 0 Then

                Dim lintExNo As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
                Dim lintMktNo As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
                mstrSelMkt = lintMktNo
                EnableDisableCntrls(False)

                Dim lvi As ListViewItem
                Dim strToken As String
                Dim lobjSkin As Utilities.Security
                Dim cntrct As Utilities.Contract
                ' The choice is made by comparing the market's text with General.MKT_EQUITY.
                ' Securities contribute their Token and contracts their Id, giving entries such as
                ' "1234^1^2".
                If cboMarket.Text.Trim.ToUpper = General.MKT_EQUITY.Trim.ToUpper Then
                    For Each lvi In lvwSearchedContracts.CheckedItems
                        strToken = lvi.Text.Trim
                        lobjSkin = New Utilities.Security
                        lobjSkin = mobjBusinessLogic.ScriptDetails.GetScript(lintExNo, strToken, lintMktNo)
                        If Not lobjSkin Is Nothing Then
                            mobjTokenList.Add(lobjSkin.Token & "^" & lobjSkin.ExchangeId & "^" & lobjSkin.MarketId)
                        End If
                    Next
                Else

                    For Each lvi In lvwSearchedContracts.CheckedItems
                        strToken = lvi.Text.Trim
                        cntrct = New Utilities.Contract
                        cntrct = mobjBusinessLogic.ScriptDetails.GetScript(lintExNo, strToken, lintMktNo)
                        If Not cntrct Is Nothing Then
                            mobjTokenList.Add(cntrct.Id & "^" & cntrct.ExchangeId & "^" & cntrct.MarketId)
                        End If
                    Next
                End If
                ' When none of the checked rows resolve, the default "No Data Found" message is
                ' shown and the combos are re-enabled.
                If mobjTokenList.Count = 0 Then onNoDataFound()
            Else
                ShowMessageBox("Select any Symbol", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            ' Skipped when nothing was checked, because the list is still empty.
            If mobjTokenList.Count > 0 Then
                If mobjPrgBarThread IsNot Nothing Then
                    mobjPrgBarThread.Abort()
                    mobjPrgBarThread = Nothing
                End If
                mobjPrgBarThread = New System.Threading.Thread(AddressOf getDataFromZALRORO)
                mobjPrgBarThread.Start()
            End If
        Catch ex As Exception
            EnableDisableCntrls(True)
        End Try
    End Sub

    Private Sub EnableDisableCntrls(ByVal pblnValue As Boolean)
        cboExchange.Enabled = pblnValue
        cboMarket.Enabled = pblnValue
    End Sub
    ''' <summary>
    ''' Runs on the download thread. A result containing "|" means ZALRORO reported dates to fetch.
    ''' A result without it means the range is already held locally. Nothing is treated as an error.
    ''' </summary>
    Private Sub getDataFromZALRORO()

        Dim lstrTokenDate As String
        Try

            Me.Invoke(ShowStatus, "Searching data in Local", True)
            lstrTokenDate = ZALRORO.getMissingDateData(FrmDt.Value, toDt.Value, mobjTokenList)
            If Not lstrTokenDate Is Nothing Then
                If lstrTokenDate.IndexOf("|") > -1 Then

                    If mobjGetdaForStocks Is Nothing Then
                        ' The instance and its connection parameters are set up once and reused by
                        ' later downloads.
                        mobjGetdaForStocks = DataForStocks.GetDataForStocks.GetInstance
                        mobjGetdaForStocks.ConnectionParameters = mobjBusinessLogic.ConnectionParameters
                    End If

                    Me.Invoke(ShowStatus, "Downloading data from server", True)
                    ' The server's reply goes to insertIntoZALRORO through mobjHTTPResponseDelegate.
                    mobjGetdaForStocks.GetDataFromServer("/DataForFinChart", _
                            GetNamesArray.ToArray(GetType(String)), _
                            GetValuesArray(lstrTokenDate, "H", "0"), False, mobjHTTPResponseDelegate)

                Else
                    onNoDataFound("Data present in local")
                End If
            Else
                onNoDataFound("Error Occurred While Downloding Data")
            End If
        Catch ex As Exception
            onNoDataFound("Error Occurred While Downloding Data")
        Finally
            ' Clears the status label whether the request was sent, skipped or failed.
            Me.Invoke(ShowStatus, "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Receives the server reply. When the first field of record 1 is positive, the reply is
    ''' converted by ZALRORO and written to the file named in record 2, with append set to False.
    ''' The success message is shown whether or not anything was written. A Nothing reply or a
    ''' non-numeric count reports an error instead.
    ''' </summary>
    Private Sub insertIntoZALRORO(ByVal pstrResult As String)
        Try
            If Not pstrResult Is Nothing Then
                Dim lintInsertIntoZALRORO As Integer = 0
                Me.Invoke(ShowStatus, "Saving data in Local", True)

                mobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
                If CDbl(mobjRecordHelper.getField(1, 0)) > 0 Then
                    Dim lblnAppend As Boolean = False
                    Dim lstrFileName As String = mobjRecordHelper.getField(2, 1)
                    Dim llngFirstRecTime As Long = CLng(mobjRecordHelper.getField(2, 0))
                    Dim lstrData As String
                    lstrData = ZALRORO.ConvertDataForFile(pstrResult, False, False)
                    ZALRORO.WriteDataToFile(lstrFileName, lstrData, lblnAppend, False)
                End If
                onNoDataFound("Data Downloaded Successfully")

            Else
                onNoDataFound("Error Occurred While Downloding Data")
            End If
        Catch ex As Exception
            onNoDataFound("Error Occurred While Downloding Data")
        Finally
            Me.Invoke(ShowStatus, "", False)
            ' The worker thread is aborted and its reference cleared once the reply has been
            ' handled.
            stopPrgThread()
        End Try
    End Sub
    Private Sub stopPrgThread()
        If mobjPrgBarThread IsNot Nothing Then
            mobjPrgBarThread.Abort()
            mobjPrgBarThread = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Must run on the UI thread, so worker threads reach it through ShowStatus and Me.Invoke.
    ''' "Searching" is shown as "Searching.....".
    ''' </summary>
    Private Sub Displaymsg(ByVal pstrMsg As String, ByVal pblnShowhd As Boolean)
        Try
            lblProgress.Visible = pblnShowhd
            lblProgress.Text = pstrMsg & "....."

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Called from worker threads as well as the UI thread. It re-invokes itself on the UI thread
    ''' when needed. It also reports success and "data present" messages, and it always re-enables
    ''' the exchange and market combos.
    ''' </summary>
    Private Sub onNoDataFound(Optional ByVal pstrMsg As String = "No Data Found")
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf onNoDataFound), pstrMsg)
            Exit Sub
        End If
        ShowMessageBox(pstrMsg, "Chart", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        EnableDisableCntrls(True)
    End Sub
    ''' <summary>
    ''' The string argument is ignored. Passing True leaves Add hidden when the list is empty, since
    ''' RefreshForm hid it before the search.
    ''' </summary>
    Private Sub ShowHideDownLoadBtn(ByVal pstr As String, ByVal pblnShowHide As Boolean)
        'pblnShowHide true then show 
        If Not pblnShowHide Then
            btnAdd.Visible = False
        Else
            If lvwSearchedContracts.Items.Count > 0 Then
                btnAdd.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by Displaymsg and ShowHideDownLoadBtn so either can be passed to Me.Invoke with a
    ''' message and a flag.
    ''' </summary>
    Private Delegate Sub delShowStatus(ByVal msg As String, ByVal pblnShoHd As Boolean)

End Class

' Searches for securities on a server and shows the matches, plus the selected security's exchange
' details, on the form. The search text goes to the search servlet in one of two ways:
' ViewSecurity with no arguments waits for the answer, while the overload passes a callback that
' DisplaySearchResponseText marshals back to the UI thread. Both paths check the response, splice
' an extra field in after the first parameter delimiter, and hand the parsed records to
' SearchListView, which adds a SecurityItem for each row that m_UtilityScript can resolve.
' Selecting a row stores its id in m_SecurityId and calls DisplaySecuritiesDetails and
' DisplaySecurity. DisplaySecurity looks the security up again from the symbol and series boxes
' and fills in the exchange-specific stage text. WndProc adds its own handling of some window
' messages after default processing, and the key handlers close the form on Escape.
Option Strict On

Imports Constants
Imports CommonDialog
Imports Utilities

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

#Region " FIELD MEMEBERS "

    ''' <summary>
    ''' Id of the security last shown. It is set from the selected row, then overwritten by
    ''' DisplaySecurity with the id of the script it finds.
    ''' </summary>
    Private m_SecurityId As Long
    ''' <summary>
    ''' Exchange of the script DisplaySecurity last found; it decides which stage box gets filled.
    ''' </summary>
    Private m_ExchangeId As Integer
    ''' <summary>
    ''' Column of the last header click, or -1 after a second click on the same column. It starts at
    ''' 0, so a first click on column 0 already sorts the alternate way.
    ''' </summary>
    Private mintColumnClick As Integer
    ''' <summary>
    ''' Sends search requests; GetDataFromServer returns the response text when no callback is
    ''' given.
    ''' </summary>
    Private m_Servlet As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Resolves a security id, or a symbol and series, to a SecurityBase script.
    ''' </summary>
    Private m_UtilityScript As UtilitiesHelper.UtilityScript
    Private m_UtilityEMS As UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Owning window; when this form closes it is made visible again if its direct base type
    ''' matches General.TYPE_FORM.
    ''' </summary>
    Private pfrmParent As Object

    Private mblnIsMinized As Boolean
    ''' <summary>
    ''' Set when WndProc sees the &amp;H112 message with WParam &amp;HF020, and cleared once the
    ''' next &amp;HA1 message has been handled.
    ''' </summary>
    Private mblnIsRestored As Boolean

#End Region

#Region " Properties "

#Region "WIN32 CODE"
    '**************************Start*****************************
    '****************************End*****************************
#End Region

#End Region

#Region "enum"
    ''' <summary>
    ''' Each name index is even and its value index is the one after it: 2 and 3 for the security, 4
    ''' and 5 for NSE, 6 and 7 for ZALVITRO.
    ''' </summary>
    Enum NameValueIndexes
        SecurityNameIndex = 2
        SecurityValueIndex = 3
        NSENameIndex = 4
        NSEValueIndex = 5
        ZALVITRONameIndex = 6
        ZALVITROValueIndex = 7
    End Enum

#End Region

    ''' <summary>
    ''' Callback shape used both to post a search response onto the UI thread and to start
    ''' DisplaySecurity asynchronously.
    ''' </summary>
    Private Delegate Sub dlgResponse(ByVal pstrValue As String)

#Region "Events"

#Region "List View"

    ''' <summary>
    ''' Rebuilds the list from scratch, so earlier results are dropped even when no row is added.
    ''' Rows whose script cannot be resolved are left out, and a non-numeric security id makes CLng
    ''' throw out of this method into the caller's handler.
    ''' </summary>
    Private Sub SearchListView(ByRef ObjRHelperUtil As RecordSplitter.RecordHelper)
        Dim pstrEXISTINGSYMBOL As String
        Dim strSecurityID As String
        Dim pstrSymbol As String
        Dim pstrSeries As String
        Dim pstrCompanyName As String
        Dim pstrNSCID As String
        Dim pstrBSCID As String
        'Initailse New Symbol
        Dim lstNewState As ListViewItem
        'INITIALISE LISTVIEW
        lstvwSecurities.Items.Clear()
        'DEFINE LISTVIEW COLUMNS
        SetListView()

        ' Rows before General.ROW_DATA_START are not data. With a start of 1 and 4 records, rows 1
        ' to 3 are read; with 1 record or fewer the list stays empty.
        If ObjRHelperUtil.numberOfRecords > General.ROW_DATA_START Then
            Dim pintFROM As Integer, pintTO As Integer
            pintFROM = General.ROW_DATA_START
            pintTO = ObjRHelperUtil.numberOfRecords - 1
            'READ INCOMING DATA
            Dim intCount As Integer
            For intCount = pintFROM To pintTO
                strSecurityID = ObjRHelperUtil.getFieldByName(intCount, SecurityBean.f_Id)
                pstrSymbol = ObjRHelperUtil.getFieldByName(intCount, SecurityBean.f_Symbol)
                pstrCompanyName = ObjRHelperUtil.getFieldByName(intCount, SecurityBean.f_CompanyName)
                pstrSeries = ObjRHelperUtil.getFieldByName(intCount, SecurityBean.f_Series)
                pstrNSCID = ObjRHelperUtil.getFieldByName(intCount, NSESecurityBean.f_Id)
                pstrBSCID = ObjRHelperUtil.getFieldByName(intCount, ZALVITROSecurityBean.f_Id)
                ' A non-blank NSE id makes the row resolve on NSE even when a ZALVITRO id is also
                ' present.
                If (String.IsNullOrWhiteSpace(pstrNSCID) = False) Then
                    pstrEXISTINGSYMBOL = General.EX_NSE_VALUE
                Else
                    pstrEXISTINGSYMBOL = General.EX_ZALVITRO_VALUE
                End If
                ' The script, not the response row, supplies the ISIN and exchange id stored in
                ' the item.
                Dim objSecurityBase As SecurityBase = CType(m_UtilityScript.GetScript(CInt(pstrEXISTINGSYMBOL), CLng(strSecurityID), CInt(General.MKT_EQUITY_VALUE)), SecurityBase)
                If objSecurityBase IsNot Nothing Then
                    lstNewState = New SecurityItem(strSecurityID, pstrSymbol, pstrSeries, pstrCompanyName, pstrNSCID, pstrBSCID, objSecurityBase.ISIN, CStr(objSecurityBase.ExchangeId))
                    lstvwSecurities.Items.Add(lstNewState)
                End If
            Next
        End If



    End Sub

    ''' <summary>
    ''' Widths of 0 hide the first, fifth and sixth columns. An item's text and subitems fill the
    ''' columns in order, so this order has to stay in step with the SecurityItem constructor.
    ''' </summary>
    Private Sub SetListView()
        lstvwSecurities.Columns.Clear()
        ' PARAMS: header-text, width, alignment 
        lstvwSecurities.Columns.Add(l.SYMBOL, 0, HorizontalAlignment.Left)
        lstvwSecurities.Columns.Add(l.EX_COMPANY, 100, HorizontalAlignment.Left)
        lstvwSecurities.Columns.Add(l.ISIN, 120, HorizontalAlignment.Left)
        lstvwSecurities.Columns.Add(l.SERIES, 50, HorizontalAlignment.Center)
        lstvwSecurities.Columns.Add(l.BSC_COMPANY_CODE, 0, HorizontalAlignment.Right)
        lstvwSecurities.Columns.Add(l.NSC_COMPANY_CODE, 0, HorizontalAlignment.Right)
    End Sub

#End Region

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Every list item must be a SecurityItem, since the cast throws otherwise. Errors, including
    ''' failures inside the two display calls, end up in a message box.
    ''' </summary>
    Private Sub lstvwSecurities_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvwSecurities.SelectedIndexChanged
        Try
            If Me.lstvwSecurities.SelectedItems.Count > 0 Then
                If Me.lstvwSecurities.SelectedIndices(0) <> -1 Then
                    tbcScriptDefaults.Enabled = True
                    Dim objSecurityItem As SecurityItem = CType(Me.lstvwSecurities.SelectedItems(0), SecurityItem)
                    m_SecurityId = CLng(objSecurityItem.SCId)
                    ' DisplaySecurity runs after the details and looks the security up from the
                    ' symbol and series boxes, so it can replace m_SecurityId with the id of the
                    ' script it finds.
                    DisplaySecuritiesDetails(objSecurityItem.ISIN, objSecurityItem.ExchangeId)
                    DisplaySecurity(objSecurityItem.ExchangeId)
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, l.ERROR_MSG, Me.Text, CustomDialogIcons.Error)
        End Try


    End Sub

    Private Sub btnSearchSymbols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSymbols.Click
        ViewSecurity()

    End Sub

    ''' <summary>
    ''' Synchronous search: the call blocks until the servlet answers, then the list is filled on
    ''' the same thread.
    ''' </summary>
    Private Sub ViewSecurity()
        ' Five slots, of which only the first three are filled; the rest stay Nothing.
        Dim pstrParam(4) As String
        Dim pstrParamValue(4) As String
        Dim strURL As String = l.ERROR_MSG
        'ADD CONDITIONS TO GET RECORDS
        Me.Cursor = Cursors.WaitCursor
        ' Both overloads stop here with a warning and restore the cursor without contacting the
        ' server.
        If cmbSymbols.Text = l.ERROR_MSG Then
            MyMessage.Show(l.SYMBOL_CANNOT_BLANK, l.ERROR_MSG, Me.Text, CustomDialogIcons.Warning)
            Me.Cursor = Cursors.Default
        Else
            pstrParam(0) = SearchConstants.PARAMSYMBOL
            pstrParamValue(0) = cmbSymbols.Text
            pstrParam(1) = SearchConstants.PARAMSERIES
            pstrParamValue(1) = txtSeries.Text
            pstrParam(2) = SearchConstants.PARAMCOMPANYNAME
            pstrParamValue(2) = txtSecurityName.Text
            Dim pobjRHelperUtil As RecordSplitter.RecordHelper
            Dim pstrTargetResponse As String
            Try
                ' If this call throws, strURL keeps its initial value and the checks below still
                ' run on it.
                strURL = m_Servlet.GetDataFromServer(SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, _
                    pstrParam, pstrParamValue, False, Nothing)
            Catch ex As Exception
                MyMessage.Show(ex.Message, l.ERROR_MSG, Me.Text, CustomDialogIcons.Error)
            End Try
            Try
                ' And evaluates both sides, so a response shorter than six characters makes
                ' Substring throw into the handler below. Characters 2 to 5 are upper-cased before
                ' being compared with NO_SECURITY_EXISTS.
                If strURL.Substring(0, 1) <> DefaultValues.FAIL And _
                    strURL.Substring(2, 4).ToUpper() <> SearchConstants.NO_SECURITY_EXISTS Then
                    ' Inserts ADDITIONAL_YES_DATA as a new field after the first delimiter.
                    ' Writing the delimiter as ~ and the data as Y, "a~b~c" becomes "a~Y~b~c". A
                    ' response with no delimiter makes Substring throw.
                    pstrTargetResponse = strURL.Substring(0, strURL.IndexOf(Delimiters.PARAMETER_DELIMITER)) + _
                    Delimiters.PARAMETER_DELIMITER + Constants.SecurityConstants.ADDITIONAL_YES_DATA _
                    + strURL.Substring(strURL.IndexOf(Delimiters.PARAMETER_DELIMITER))
                    pobjRHelperUtil = New RecordSplitter.RecordHelper(pstrTargetResponse)
                    btnSaveSecurity.Enabled = True
                    Me.SearchListView(pobjRHelperUtil)
                Else
                    btnSaveSecurity.Enabled = False
                    ' Shows the response from its third character on, skipping the status prefix.
                    MyMessage.Show(strURL.Substring(2), l.ERROR_MSG, Me.Text, CustomDialogIcons.Error)
                End If
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                MyMessage.Show(ex.Message, l.ERROR_MSG, Me.Text, CustomDialogIcons.Error)
            End Try


        End If
    End Sub

    ''' <summary>
    ''' Asynchronous search with an explicit symbol, series, exchange and sort order. The response
    ''' arrives later through DisplaySearchResponseText, and the wait cursor is reset there rather
    ''' than here.
    ''' </summary>
    Private Sub ViewSecurity(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchangeID As String, ByVal pstrSortOrder As String)
        Dim pstrParam(6) As String
        Dim pstrParamValue(6) As String
        Dim strURL As String = l.ERROR_MSG
        'ADD CONDITIONS TO GET RECORDS
        Me.Cursor = Cursors.WaitCursor
        If cmbSymbols.Text = l.ERROR_MSG Then
            MyMessage.Show(l.SYMBOL_CANNOT_BLANK, l.ERROR_MSG, Me.Text, CustomDialogIcons.Warning)
            Me.Cursor = Cursors.Default
        Else
            pstrParam(0) = SearchConstants.PARAMSYMBOL
            pstrParamValue(0) = pstrSymbol
            pstrParam(1) = SearchConstants.PARAMSERIES
            pstrParamValue(1) = pstrSeries
            pstrParam(2) = SearchConstants.PARAMCOMPANYNAME
            pstrParamValue(2) = txtSecurityName.Text
            pstrParam(3) = SearchConstants.PARAMEXCHANGE
            pstrParamValue(3) = pstrExchangeID
            ' The sort order name is always sent; its value stays Nothing when the given order is
            ' Nothing, empty or whitespace.
            pstrParam(4) = EMS_SORT_ORDER
            If pstrSortOrder IsNot Nothing AndAlso pstrSortOrder.Trim.Length > 0 Then
                pstrParamValue(4) = pstrSortOrder
            End If
            Try
                Dim objResponse As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplaySearchResponseText)
                m_Servlet.GetDataFromServer(Constants.SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, _
                        pstrParam, pstrParamValue, False, objResponse)
            Catch ex As Exception
                MyMessage.Show(ex.Message, l.ERROR_MSG, Me.Text, CustomDialogIcons.Error)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' The server callback may run off the UI thread. BeginInvoke re-posts this method to the
    ''' form's thread without waiting, and that second call takes the Else branch.
    ''' </summary>
    Private Sub DisplaySearchResponseText(ByVal strSearch As String)
        If InvokeRequired Then
            BeginInvoke(New dlgResponse(AddressOf DisplaySearchResponseText), strSearch)
        Else
            DisplaySearchResponse(strSearch)
        End If
    End Sub

    ''' <summary>
    ''' Parses the response the same way as ViewSecurity, then selects the first row and shows it
    ''' directly. An empty result resets the form through the cancel handler instead.
    ''' </summary>
    Private Sub DisplaySearchResponse(ByVal strSearch As String)
        Dim pobjRHelperUtil As RecordSplitter.RecordHelper
        Dim pstrTargetResponse As String
        Try
            If strSearch.Substring(0, 1) <> DefaultValues.FAIL And _
                strSearch.Substring(2, 4).ToUpper() <> SearchConstants.NO_SECURITY_EXISTS Then
                pstrTargetResponse = strSearch.Substring(0, strSearch.IndexOf(Delimiters.PARAMETER_DELIMITER)) + _
                Delimiters.PARAMETER_DELIMITER + Constants.SecurityConstants.ADDITIONAL_YES_DATA _
                + strSearch.Substring(strSearch.IndexOf(Delimiters.PARAMETER_DELIMITER))
                pobjRHelperUtil = New RecordSplitter.RecordHelper(pstrTargetResponse)
                btnSaveSecurity.Enabled = True
                Me.SearchListView(pobjRHelperUtil)
                Me.MyText = l.VIEW_SPLITS
                If lstvwSecurities.Items.Count > 0 Then
                    lstvwSecurities.Items(0).Selected = True
                    lstvwSecurities_SelectedIndexChanged(Me, System.EventArgs.Empty)
                Else
                    btnCancelSymbols_Click(Me, System.EventArgs.Empty)
                End If
            Else
                btnSaveSecurity.Enabled = False
                MyMessage.Show(strSearch.Substring(2), l.ERROR_MSG, Me.Text, CustomDialogIcons.Error)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MyMessage.Show(ex.Message, l.ERROR_MSG, Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the form to its search state: fields reset, search button shown, cancel button
    ''' disabled.
    ''' </summary>
    Private Sub btnCancelSymbols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelSymbols.Click

        ResetFormFields()
        btnSearchSymbols.Visible = True
        btnCancelSymbols.Enabled = False

    End Sub

    ''' <summary>
    ''' A new sorter is built on each click, and assigning it re-sorts the list. Clicking column 2
    ''' sorts normally, clicking it again sorts with AltSort and forgets the column, and a third
    ''' click sorts normally again.
    ''' </summary>
    Private Sub lstvwSecurities_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwSecurities.ColumnClick
        Dim objColumnClick As New InheritedList.InheritedList.SortClass
        objColumnClick.column = e.Column
        If mintColumnClick = e.Column Then
            objColumnClick.AltSort = True
            mintColumnClick = -1
        Else
            mintColumnClick = e.Column
        End If
        lstvwSecurities.ListViewItemSorter = objColumnClick

    End Sub

    ''' <summary>
    ''' Only a parent whose immediate base type matches General.TYPE_FORM is made visible. A failure
    ''' here is shown only in DEBUG builds and is otherwise ignored.
    ''' </summary>
    Private Sub frmSecurity_FormClosing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            If pfrmParent IsNot Nothing Then
                If pfrmParent.GetType().BaseType.FullName() = General.TYPE_FORM Then
                    CType(pfrmParent, Form).Visible = True
                End If
            End If
        Catch ex As Exception
#If DEBUG Then
            MyMessage.Show(ex.ToString, l.ERROR_MSG, "frmSecurity_FormClosing", CustomDialogIcons.Error)
#End If
        End Try

    End Sub


    ''' <summary>
    ''' Fills the search boxes and picks the tab by exchange. It then starts DisplaySecurity through
    ''' the delegate's own BeginInvoke, so this method returns before the security is shown.
    ''' </summary>
    Public Sub ShowSecurityDetails(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchange As String)
        cmbSymbols.Text = pstrSymbol
        txtSeries.Text = pstrSeries
        Dim pstrExchangeId As String = CType(m_UtilityEMS.GetExchangeId(pstrExchange), String)
        ' Any exchange other than NSE selects the ZALVITRO tab.
        If pstrExchangeId = General.EX_NSE_VALUE Then
            tbcScriptDefaults.SelectedTab = tabPage_NSE
            tabPage_NSE.BringToFront()
        Else
            tabPage_ZALVITRO.BringToFront()
            tbcScriptDefaults.SelectedTab = tabPage_ZALVITRO
        End If
        Dim pobjAsyncCallInit As New dlgResponse(AddressOf DisplaySecurity)
        pobjAsyncCallInit.BeginInvoke(pstrExchangeId, Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Looks the script up by exchange, equity market, and the current symbol and series boxes; if
    ''' none is found, nothing on the form changes. CInt throws on a non-numeric exchange id.
    ''' </summary>
    Private Sub DisplaySecurity(ByVal pstrexchangeId As String)
        Dim pobjScript As SecurityBase = CType(m_UtilityScript.GetScript(CInt(pstrexchangeId), CInt(General.MKT_EQUITY_VALUE), cmbSymbols.Text, txtSeries.Text), SecurityBase)
        If pobjScript Is Nothing Then Exit Sub
        txtSecurityName.Text = pobjScript.CompanyName
        m_SecurityId = pobjScript.Id

        m_ExchangeId = pobjScript.ExchangeId

        DisplaySecuritiesDetails(pobjScript.ISIN, CStr(pobjScript.ExchangeId))

        ' ExchangeId is compared numerically, so EX_ZALVITRO_VALUE and EX_NSE_VALUE must be numeric
        ' strings.
        If m_ExchangeId = CDbl(General.EX_ZALVITRO_VALUE) Then
            If Convert.ToString(pobjScript.Stage) <> l.ERROR_MSG Then
                If Convert.ToString(pobjScript.Stage).Contains(l.BOOK_CLOSURE_DATES_ROUTINE) Then
                    Dim pstrBookClosure() As String
                    ' ZALVITRO Stage is a "|"-separated list. For each entry containing NSC_FIELD2, the
                    ' part before the first "^" is appended. For example "P^Q|R^S" gives "P" BR
                    ' "R" BR.
                    pstrBookClosure = pobjScript.Stage.Split("|"c)
                    Dim intIndex As Integer

                    For intIndex = 0 To pstrBookClosure.Length - 1
                        If pstrBookClosure(intIndex) <> l.ERROR_MSG OrElse Not String.IsNullOrEmpty(pstrBookClosure(intIndex)) Then
                            If pstrBookClosure(intIndex).Contains(l.NSC_FIELD2) Then
                                Dim pstrValues() As String
                                pstrValues = pstrBookClosure(intIndex).Split("^"c)
                                ' Text is appended, and this method never clears txtBSCField2
                                ' first, so any earlier content stays.
                                txtBSCField2.Text &= pstrValues(0) & ProcessESTagsForDisplaying.BR
                            End If

                        End If
                    Next


                Else
                    ' Without the book-closure marker, the whole stage text replaces the box's
                    ' content.
                    txtBSCField2.Text = Convert.ToString(pobjScript.Stage)
                End If
            End If
        ElseIf m_ExchangeId = CDbl(General.EX_NSE_VALUE) Then
            ' NSE keeps only the part before the first "^", so "P^Q" shows "P". Any exchange other
            ' than these two leaves both stage boxes untouched.
            If Convert.ToString(pobjScript.Stage).Contains(l.NSC_FIELD2) Then
                Dim pstrBookClosure() As String
                pstrBookClosure = Convert.ToString(pobjScript.Stage).Split("^"c)
                txtNSCFIELD2.Text = pstrBookClosure(0)
            Else
                txtNSCFIELD2.Text = Convert.ToString(pobjScript.Stage)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reapplies the current list selection, reloading its details.
    ''' </summary>
    Private Sub txtNSCID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.lstvwSecurities_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Escape closes the form; the same rule is repeated for the list, the BSC id box and
    ''' UserControl1.
    ''' </summary>
    Private Sub txtSymbolName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub lstvwSecurities_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstvwSecurities.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub txtBSCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' PerformClick does nothing while btnSaveSecurity is disabled, so Return saves only after a
    ''' successful search has enabled it.
    ''' </summary>
    Private Sub UserControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UserControl1.KeyDown
        If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Return Then
            btnSaveSecurity.PerformClick()

        End If
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' The ZALVITRO tab is resized to UserControl1 each time it is selected.
    ''' </summary>
    Private Sub tbcScriptDefaults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcScriptDefaults.SelectedIndexChanged
        If tbcScriptDefaults.SelectedTab Is tabPage_ZALVITRO Then
            tabPage_ZALVITRO.Height = UserControl1.Height
            tabPage_ZALVITRO.Width = UserControl1.Width
        End If
    End Sub

    ''' <summary>
    ''' Default processing always runs first, so each case below only adds behaviour after it and
    ''' cannot suppress the message.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        Select Case m.Msg
            Case &H112
                ' Marks the form so the next &HA1 message skips the early return below, and
                ' switches to a tool-window border.
                If m.WParam.ToInt32() = &HF020 Then
                    mblnIsRestored = True
                    FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
                End If
            Case &HA1  'Form move thru MenuStrip
                ' Unless the form was just marked, WParam values 10 to 17 leave the method early.
                ' This skips the reset of mblnIsRestored, which is already False on this path.
                If Not mblnIsRestored AndAlso Not m.WParam = CType(2, IntPtr) AndAlso Not m.WParam = CType(20, IntPtr) Then
                    If (m.WParam.ToInt32 >= 10) AndAlso Not (m.WParam.ToInt32 > 17) Then
                        Return
                    End If
                End If
                ' WParam 20 closes the form; WParam 2 on a minimized form brings it back to normal
                ' size with a sizable border and focus.
                If m.WParam = CType(20, IntPtr) Then Me.Close()
                If m.WParam = CType(2, IntPtr) Then
                    If Me.WindowState = FormWindowState.Minimized Then
                        mblnIsMinized = True
                        Me.WindowState = FormWindowState.Normal
                        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                        Me.Focus()
                    End If
                End If
                ' Clears the mark, so only the first &HA1 message after it is affected.
                mblnIsRestored = False
            Case &H117
                ' When the high word of LParam is 1 and the pointer is further from the form's
                ' left edge than a menu button is wide, &H1F is sent to the form itself. The
                ' result is always set to zero.
                If m.LParam.ToInt32() >> 16 = &H1 Then
                    If MousePosition.X - Bounds.X > SystemInformation.MenuButtonSize.Width Then
                        SendMessage(Me.Handle, &H1F, 0, 0)
                    End If
                End If
                m.Result = IntPtr.Zero

        End Select
    End Sub

    Private Sub frmSecurity_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub


    ''' <summary>
    ''' Row type for the search list. Text is the security id, and the subitems follow in the order
    ''' symbol, company name, series, NSE id, ZALVITRO id. The property setters change only the
    ''' stored fields, not the displayed subitems. ISIN and ExchangeId are kept for the selection
    ''' handler but never displayed.
    ''' </summary>
    Public Class SecurityItem
        Inherits ListViewItem
        Private mstrScId As String
        Private mstrSymbol As String
        Private mstrSeries As String
        Private mstrCompanyName As String
        Private mstrnscid As String
        Private mstrbscid As String
        Private mstrIsinNo As String
        Public Property SCId() As String
            Get
                Return mstrScId
            End Get
            Set(ByVal Value As String)
                mstrScId = Value
            End Set
        End Property
        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value
            End Set
        End Property
        Public Property Series() As String
            Get
                Return mstrSeries
            End Get
            Set(ByVal Value As String)
                mstrSeries = Value
            End Set
        End Property
        Public Property CompanyName() As String
            Get
                Return mstrCompanyName
            End Get
            Set(ByVal Value As String)
                mstrCompanyName = Value
            End Set
        End Property
        Public Property NSCID() As String
            Get
                Return mstrnscid
            End Get
            Set(ByVal Value As String)
                mstrnscid = Value
            End Set
        End Property
        Public Property BSCID() As String
            Get
                Return mstrbscid
            End Get
            Set(ByVal value As String)
                mstrbscid = value
            End Set
        End Property
        Public Property ISIN() As String
        Public Property ExchangeId() As String

        Public Sub New(ByVal pstrSCId As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
            ByVal pstrCompanyName As String, ByVal pstrNSCID As String, ByVal pstrBSCID As String, ByVal pstrISIN As String, ByVal pstrExchangeID As String)
            mstrScId = pstrSCId
            mstrSymbol = pstrSymbol
            mstrCompanyName = pstrCompanyName
            mstrSeries = pstrSeries
            mstrnscid = pstrNSCID
            mstrbscid = pstrBSCID
            Me.ISIN = pstrISIN
            Me.ExchangeId = pstrExchangeID
            Me.Text = pstrSCId
            Me.SubItems.Add(pstrSymbol)
            Me.SubItems.Add(pstrCompanyName)
            Me.SubItems.Add(pstrSeries)
            Me.SubItems.Add(pstrNSCID)
            Me.SubItems.Add(pstrBSCID)
        End Sub

    End Class

#End Region

End Class

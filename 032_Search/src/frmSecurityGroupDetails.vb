' Maintains security groups on a server: a name search fills the group list, Get Details loads a
' selected group's assigned equity securities and derivative and commodity contracts into the
' assigned listbox, and Add or Edit mode lets the user copy items into that list from a per-market
' symbol search before saving. Every request goes through the shared GetDataForStocks instance,
' and most replies are parsed into a RecordSplitter.RecordHelper whose getField(0, 0) is a status
' code, 0 meaning success, and getField(0, 1) the message. Get Details must run before Edit,
' because it records the group name that Edit checks and the snapshot collection that Save
' compares with the listbox to build per-market add and delete id lists. Call order is guarded
' mainly by enabling and disabling buttons, driven by the two mode flags and the helpers
' DisableSecurityControls and DisableSecurityPanel.
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports Constants.General
Imports Constants.SearchConstants
Imports Constants.SecurityConstants
Imports Constants.SecuritiesConstants
Imports Constants.NCDEXContractBean
Imports Constants.NSEContractBean
Imports Constants.SecurityBean
Imports Constants.SecurityGroupBean
Imports Constants.SecurityGroupDetailBean
Imports Constants.UserBean
Imports Infrastructure

Public Class frmSecurityGroupDetails
    Inherits GUI.cmpForm

    ''' <summary>
    ''' This holds only the most recent server reply; every search, load, save and delete replaces
    ''' it.
    ''' </summary>
    ''' <summary>General and SearchConstants, both imported, each hold an EMPTY_STRING.</summary>
    Private Const EMPTY_STRING As String = Constants.General.EMPTY_STRING
    ''' <summary>
    ''' Read by index with getField for group replies and by field name for security search results;
    ''' each handler branches on the status at getField(0, 0) before reading further.
    ''' </summary>
    Dim mrecSecurityDetailsGroups As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Set by each successful security search to the value of the market that was searched.
    ''' </summary>
    Dim mstrSecurityGroupAddEdit As String
    ''' <summary>
    ''' Name of the group whose details were last loaded; Edit compares the selected group's name
    ''' with it so that changes apply only to the group shown in the assigned list. Find, Delete and
    ''' Cancel leave it unchanged.
    ''' </summary>
    Dim mstrSecurityGroupName As String
    ''' <summary>
    ''' The mode flags are changed only by Load, the Add click and the Edit click; Add does not
    ''' clear the edit flag, and Save tests the add flag first, so add mode wins when both are True.
    ''' </summary>
    Dim mblnAddMode As Boolean
    Dim mblnEditMode As Boolean
    ''' <summary>
    ''' Obtained in Load through GetInstance and used for every server request on this form; each
    ''' request passes False and Nothing as the last two arguments.
    ''' </summary>
    Dim mfdsGetDataFromStocks As DataForStocks.GetDataForStocks
    Dim mUtilLoginDetails As UtilityLoginDetails
    Dim mUtilEMS As UtilityEMS
    ''' <summary>
    ''' Snapshot of the assignments as last loaded by Get Details. Save in edit mode compares the
    ''' listbox against it by Id and MarketId; when it is Nothing every listed item counts as an
    ''' addition and nothing as a deletion.
    ''' </summary>
    Dim mcolAssignedSecurities As Collection

#Region " Activities/Event Handlers/Methods "

    ''' <summary>
    ''' Occurs at the time when form is loaded. All the initialization steps goes here.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmSecurityGroupDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Instatiate connection to GetDataFromStocks Activity
        Me.mfdsGetDataFromStocks = DataForStocks.GetDataForStocks.GetInstance

        'Instantiate UtiltyLoginDetails class to retrieve user details.
        mUtilLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance

        'Instantiate UtiltyEMS class to retrieve functions.
        mUtilEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

        'Fill the market combo
        mUtilEMS.FillMarketCombo(Me.cboMarket, False)

        'To show the columns in the Search ListView
        lvwSecurityGroup.Columns.Add(SECURITY_GROUP_NAME, (lvwSecurityGroup.Width - 4), HorizontalAlignment.Center)
        ' Assigned items display the property named by CONTRACT_SYMBOLSTRIKEPRICEOPTION;
        ' multi-select is needed because Remove Selected works through SelectedItems.
        lbxAssignedSecurities.DisplayMember = CONTRACT_SYMBOLSTRIKEPRICEOPTION
        lbxAssignedSecurities.SelectionMode = SelectionMode.MultiExtended
        lbxAssignedSecurities.HorizontalScrollbar = True

        'Disable all the buttons
        btnSaveSecurityGroupDetails.Enabled = False
        ' Get Details and Delete wait for a group search that returns rows, Edit for a successful
        ' Get Details, and Save for Add or Edit mode; the group search and Add buttons are left as
        ' they are.
        btnGetSecurityGroupDetails.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnDeleteSecurityGroup.Enabled = False
        txtSGName.Enabled = False

        'Disable the assign and remove buttons
        DisableSecurityPanel(False)

        'Reset the add and edit modes
        mblnAddMode = False
        mblnEditMode = False

    End Sub

    ''' <summary>
    ''' Finding Security Group based on the Security Group name entered in the textbox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnFindSecurityGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindSecurityGroups.Click

        ' Only index 0 is filled, with the name typed in the search box; the other slots are sent
        ' as Nothing.
        Dim arr_ParamNames(3) As String
        Dim arr_ParamValues(3) As String
        Dim lobjSecurityGroupDetails As SecurityGroup

        'Check if the textbox is empty
        If txtSecurityGroupName.Text.Trim = SRCH_BLANK_STRING Then
            CommonDialog.MyMessage.Show(MESSAGE_SEARCH_CRITERIA, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        'Clear the listview and disable other buttons.
        lvwSecurityGroup.Items.Clear()
        ' A new search drops whatever was loaded: ClearVariables empties the security search and
        ' the assigned list, and the snapshot is released with it.
        ClearVariables()
        mcolAssignedSecurities = Nothing
        ' Edit needs a group whose details are loaded, so it stays off until Get Details succeeds
        ' again.
        btnEditSecurityGroup.Enabled = False

        DisableSecurityPanel(False)
        txtSGName.Enabled = False

        arr_ParamNames(0) = PARAMSECURITYGROUPNAME
        arr_ParamValues(0) = txtSecurityGroupName.Text

        Dim strResultXML As String
        Try
            strResultXML = Me.mfdsGetDataFromStocks.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_LIST_SECURITYGROUP, arr_ParamNames, arr_ParamValues, False, Nothing)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, EMPTY_STRING, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try
        ' Reply layout as read below: getField(0, 0) is the status, getField(0, 1) the message and
        ' getField(0, 2) the number of groups, while rows 1 to 4 each hold one field per group,
        ' picked by counter.
        mrecSecurityDetailsGroups = New RecordSplitter.RecordHelper(strResultXML)

        If CDbl(mrecSecurityDetailsGroups.getField(0, 0)) = 0 Then
            ' Example: a count of 3 runs counter from 0 to 2 and builds each SecurityGroup from
            ' getField(1, n) through getField(4, n); a count of 0 runs no iterations.
            For counter As Integer = 0 To mrecSecurityDetailsGroups.getField(0, 2) - 1
                lobjSecurityGroupDetails = New SecurityGroup(mrecSecurityDetailsGroups.getField(1, counter), _
                                                             mrecSecurityDetailsGroups.getField(2, counter), _
                                                             mrecSecurityDetailsGroups.getField(3, counter), _
                                                             mrecSecurityDetailsGroups.getField(4, counter))
                ' The SecurityGroup object itself is the ListView item, so later handlers cast
                ' SelectedItems back to SecurityGroup to read its id, name, type and row state.
                lvwSecurityGroup.Items.Add(lobjSecurityGroupDetails)
            Next

            'check if added some security groups?
            If CDbl(mrecSecurityDetailsGroups.getField(0, 2)) = 0 Then
                ' With no groups found there is nothing to select, so Get Details and Delete are
                ' turned off.
                btnGetSecurityGroupDetails.Enabled = False
                btnDeleteSecurityGroup.Enabled = False
            Else
                btnGetSecurityGroupDetails.Enabled = True
                btnDeleteSecurityGroup.Enabled = True
            End If
        Else
            ' A non-zero status shows the server's message; the list stays empty because it was
            ' cleared before the request.
            CommonDialog.MyMessage.Show(mrecSecurityDetailsGroups.getField(0, 1), EMPTY_STRING, Me.Text, CustomDialogIcons.Error)

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' To search Security on the value entered for Symbol/Contracts
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnFindSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindSecurities.Click

        ' Only index 0, the trimmed symbol text, is filled; the same arrays go to whichever market
        ' search is chosen.
        Dim arr_ParamNames(3), arr_ParamValues(3) As String
        Dim strReturnValueString As String
        strReturnValueString = SRCH_BLANK_STRING
        arr_ParamNames(0) = PARAMSYMBOL
        arr_ParamValues(0) = txtSelectSecurityName.Text.Trim

        'Check if combobox is empty
        If cboMarket.SelectedIndex = -1 Then
            CommonDialog.MyMessage.Show(MESSAGE_SELECT_MARKET, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        'Check if the Search TextBox is empty
        If (txtSelectSecurityName.Text.Length = SRCH_EQUAL_ZERO) Then
            CommonDialog.MyMessage.Show(MESSAGE_SYMBOL, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' Columns are cleared too because equity and contract results use different column sets,
        ' rebuilt by AddColumnType or AddContractColumnType.
        lvwSecurities.Items.Clear()
        lvwSecurities.Columns.Clear()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim strResultXML As String
        Try
            ' The market's display text picks the server endpoint; the equity, derivative and
            ' commodity searches differ only in the servlet name.
            Select Case cboMarket.Text
                Case MKT_EQUITY
                    strReturnValueString = mfdsGetDataFromStocks.GetDataFromServer(Constants.SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, arr_ParamNames, arr_ParamValues, False, Nothing)
                Case MKT_DERIVATIVE
                    strReturnValueString = mfdsGetDataFromStocks.GetDataFromServer(Constants.NSEContractBean.SERVLET_NAME_CONTRACTS_SEARCH, arr_ParamNames, arr_ParamValues, False, Nothing)
                Case MKT_COMMODITIES
                    strReturnValueString = mfdsGetDataFromStocks.GetDataFromServer(Constants.NCDEXContractBean.SERVLET_NAME_CONTRACTS_SEARCH, arr_ParamNames, arr_ParamValues, False, Nothing)
            End Select
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, EMPTY_STRING, Me.Text, CustomDialogIcons.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        'First check for a Type of Message, message type 1 is an error message.
        If CDbl(strReturnValueString.Substring(0, 1)) <> 1 Then
            ' Unlike the group replies, this reply's status is read from its first character
            ' before any RecordHelper is built; any value other than 1 is treated as data.
            If cboMarket.Text = MKT_EQUITY Then
                'Store the current market value to a variable
                mstrSecurityGroupAddEdit = MKT_EQUITY_VALUE

                'convert string to rec object
                strResultXML = strReturnValueString.Substring(0, strReturnValueString.IndexOf(RS)) + RS + RS + _
                               ROWSTATE_N + RS + strReturnValueString.Substring(strReturnValueString.IndexOf(RS))
                ' The rebuilt text keeps everything before the first RS, then inserts RS, RS,
                ' ROWSTATE_N and RS ahead of that first RS. Example: a reply "h" RS "d" becomes
                ' "h" RS RS ROWSTATE_N RS RS "d". The populate methods then read data rows from
                ' ROW_DATA_START onward.
                mrecSecurityDetailsGroups = New RecordSplitter.RecordHelper(strResultXML)
                'populate lvw
                populateSecurityListView(mrecSecurityDetailsGroups)
            ElseIf cboMarket.Text = MKT_DERIVATIVE Then
                'Store the current market value to a variable
                mstrSecurityGroupAddEdit = MKT_DERIVATIVE_VALUE

                'convert string to rec object
                strResultXML = strReturnValueString.Substring(0, strReturnValueString.IndexOf(RS)) + RS + RS + _
                               ROWSTATE_N + RS + strReturnValueString.Substring(strReturnValueString.IndexOf(RS))
                ' Same insertion as the equity branch; only the stored market value and the
                ' populate method differ.
                mrecSecurityDetailsGroups = New RecordSplitter.RecordHelper(strResultXML)
                'populate lvw
                populateNSEContractListView(mrecSecurityDetailsGroups)
            ElseIf cboMarket.Text = MKT_COMMODITIES Then
                'Store the current market value to a variable
                mstrSecurityGroupAddEdit = MKT_COMMODITIES_VALUE

                'convert string to rec object
                strResultXML = strReturnValueString.Substring(0, strReturnValueString.IndexOf(RS)) + RS + RS + _
                               ROWSTATE_N + RS + strReturnValueString.Substring(strReturnValueString.IndexOf(RS))
                ' Same insertion again, with commodity contracts filled in by the NCDEX populate
                ' method.
                mrecSecurityDetailsGroups = New RecordSplitter.RecordHelper(strResultXML)
                'populate lvw
                populateNCDEXContractListView(mrecSecurityDetailsGroups)

            End If
        End If

        'Show the error message if message type is 1.
        If CDbl(strReturnValueString.Substring(0, 1)) = 1 Then
            ' For an error reply, the text from index 2 onward is shown, skipping the type digit
            ' and the character that follows it.
            CommonDialog.MyMessage.Show((strReturnValueString.Substring(2)), EMPTY_STRING, Me.Text, CustomDialogIcons.Error)
        End If

        ' The contract populate methods also restore the cursor in their Finally blocks; this line
        ' covers the equity and error paths.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Coping All items from Securities into Assigned Securities only those which are not already assigned.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnAssignAllSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignAllSecurities.Click

        'Check if any items in the Securities
        If Me.lvwSecurities.Items.Count = 0 Then
            Exit Sub
        End If

        Dim lobjSecurityContract As SecurityContractItem
        Dim lobjSecurityContract2 As SecurityContractItem

        ' IsSecurityAssigned checks against the listbox as it grows, so an item repeated within
        ' one batch is skipped as well as one assigned earlier.
        For loopCounter As Integer = 0 To Me.lvwSecurities.Items.Count - 1

            lobjSecurityContract = CType(Me.lvwSecurities.Items(loopCounter), SecurityContractItem)

            'Check if the Security is already assigned
            If Not IsSecurityAssigned(lobjSecurityContract) Then
                ' A fresh item is built rather than adding the search row itself; equities use the
                ' four-argument constructor, and every other market uses the seven-argument one
                ' with instrument, expiry, strike price and option type.
                If lobjSecurityContract.MarketId = MKT_EQUITY_VALUE Then
                    lobjSecurityContract2 = New SecurityContractItem(lobjSecurityContract.Id, _
                                                                    lobjSecurityContract.Symbol, _
                                                                    lobjSecurityContract.Series, _
                                                                    lobjSecurityContract.MarketId)
                Else
                    lobjSecurityContract2 = New SecurityContractItem(lobjSecurityContract.Id, _
                                                     lobjSecurityContract.Instrument, _
                                                     lobjSecurityContract.Symbol, _
                                                     lobjSecurityContract.ExpiryDate, _
                                                     lobjSecurityContract.StrikePrice, _
                                                     lobjSecurityContract.OptionType, _
                                                     lobjSecurityContract.MarketId)

                End If

                lbxAssignedSecurities.Items.Add(lobjSecurityContract2)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Coping the Selected items from Searchresult into Assigned Securities only those which are not already assigned.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnAssignSelectedSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignSelectedSecurities.Click

        'Check if any items in the Securities 
        If Me.lvwSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        ' Unlike Assign All, an empty selection is reported to the user instead of being ignored.
        If Me.lvwSecurities.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show(MESSAGE_SELECT_TOASSIGN, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        Dim lobjSecurityContract As SecurityContractItem
        Dim lobjSecurityContract2 As SecurityContractItem
        ' Same duplicate check and item copying as Assign All, applied only to the selected rows.
        For loopCounter As Integer = 0 To Me.lvwSecurities.SelectedItems.Count - 1
            lobjSecurityContract = CType(Me.lvwSecurities.SelectedItems(loopCounter), SecurityContractItem)

            'Check if the Security is already assigned
            If Not IsSecurityAssigned(lobjSecurityContract) Then
                If lobjSecurityContract.MarketId = MKT_EQUITY_VALUE Then
                    lobjSecurityContract2 = New SecurityContractItem(lobjSecurityContract.Id, _
                                                                    lobjSecurityContract.Symbol, _
                                                                    lobjSecurityContract.Series, _
                                                                    lobjSecurityContract.MarketId)
                Else
                    lobjSecurityContract2 = New SecurityContractItem(lobjSecurityContract.Id, _
                                                                    lobjSecurityContract.Instrument, _
                                                                    lobjSecurityContract.Symbol, _
                                                                    lobjSecurityContract.ExpiryDate, _
                                                                    lobjSecurityContract.StrikePrice, _
                                                                    lobjSecurityContract.OptionType, _
                                                                    lobjSecurityContract.MarketId)

                End If

                lbxAssignedSecurities.Items.Add(lobjSecurityContract2)
            End If
        Next
        ' The selection is dropped after copying; a second click on the same rows would add
        ' nothing, because IsSecurityAssigned skips them.
        lvwSecurities.SelectedItems.Clear()
    End Sub

    ''' <summary>
    ''' To Remove one or more items selected by the user in a Assigned Security ListBox from the ListBox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnRemSelectedSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemSelectedSecurities.Click

        Dim lobjSecurityContract As SecurityContractItem

        'Check if any items in the Securities 
        If Me.lbxAssignedSecurities.Items.Count = 0 Then
            Exit Sub
        End If

        'Check if selected Items in the SearchResult
        If Me.lbxAssignedSecurities.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show(MESSAGE_SELECT_ITEM_TO_BE_REMOVED, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        ' Nothing is removed unless the user answers Yes.
        Dim lclsDialogResult As CustomDialogResults = CommonDialog.MyMessage.Show(MESSAGE_REMOVE_ITEM, Me.MyText, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question)
        If (lclsDialogResult = CustomDialogResults.Yes) Then
            ' The count is taken once and index 0 is removed on each pass, because each removal
            ' drops that item from SelectedItems. With three items selected, three passes each
            ' remove whichever selected item is currently first.
            For loopCounter As Integer = 0 To Me.lbxAssignedSecurities.SelectedItems.Count - 1
                lobjSecurityContract = CType(Me.lbxAssignedSecurities.SelectedItems(0), SecurityContractItem)

                Me.lbxAssignedSecurities.Items.Remove(lobjSecurityContract)

            Next
        End If

    End Sub

    ''' <summary>
    ''' To Remove all the items listed in the Assigned Security ListBox from the ListBox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnRemAllSecurities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAllSecurities.Click
        'Check if any items in the Securities 
        If Me.lbxAssignedSecurities.Items.Count > 0 Then
            'Confirm all items are to be removed or not. If Yes then remove items
            Dim lclsDialogResult As CustomDialogResults = CommonDialog.MyMessage.Show(MESSAGE_CLEAR_SECURITY_GROUP, Me.MyText, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question)
            ' Removing assignments changes only the listbox; in edit mode Save turns the items now
            ' missing into delete lists by comparing with the loaded snapshot.
            If lclsDialogResult = CustomDialogResults.Yes Then
                Me.lbxAssignedSecurities.Items.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' To get the details of the selected Security Group and list its assigned Securities/Contracts.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnGetSecurityGroupDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSecurityGroupDetails.Click

        'Check if items are selected
        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select a Security Group.", EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' Five slots, of which only the group id and the symbol text are filled.
        Dim arr_ParamNames(4) As String
        Dim arr_ParamValues(4) As String
        Dim strResultXML As String
        Dim lintRowCounter As Integer
        Dim lintEquityCount As Integer
        Dim lintNSECount As Integer
        Dim lintNCDEXCount As Integer
        Dim lobjSecurityContract As SecurityContractItem

        ' The assigned list is emptied before the request, so a failed request leaves it empty.
        Me.lbxAssignedSecurities.Items.Clear()
        Me.Cursor = Cursors.WaitCursor

        Dim lobjSecurityGroup As SecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)

        arr_ParamNames(0) = Constants.SecurityGroupBean.f_Id
        arr_ParamValues(0) = lobjSecurityGroup.SecurityGroupId
        arr_ParamNames(1) = PARAMSYMBOL
        ' Sent under PARAMSYMBOL with the group id; ClearVariables empties this box, so the reload
        ' at the end of an edit save sends it blank.
        arr_ParamValues(1) = txtSymbol.Text.Trim

        Try
            strResultXML = mfdsGetDataFromStocks.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_GET_SECURITYGROUPDETAILS, arr_ParamNames, arr_ParamValues, False, Nothing)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, EMPTY_STRING, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try

        mrecSecurityDetailsGroups = New RecordSplitter.RecordHelper(strResultXML)
        ' The snapshot is replaced before the status is checked, so a non-zero status still leaves
        ' a new, empty collection in place of the previous one.
        mcolAssignedSecurities = New Collection

        ' On success the group name is recorded for the Edit check and the form returns to view
        ' state: name box and assign panel disabled, Save off, Edit on.
        If CDbl(mrecSecurityDetailsGroups.getField(0, 0)) = 0 Then
            mstrSecurityGroupName = lobjSecurityGroup.SecurityGroupName
            txtSGName.Text = lobjSecurityGroup.SecurityGroupName
            txtSGName.Enabled = False
            DisableSecurityPanel(False)
            btnSaveSecurityGroupDetails.Enabled = False
            btnEditSecurityGroup.Enabled = True

            'Equity securities
            lintRowCounter = 4
            ' Layout traced by the counters: getField(3, 0) gives the equity count E, with equity
            ' rows from row 4; the NSE count sits at row 4 + E + 1 with its N rows right after;
            ' the NCDEX count sits two rows past the last NSE row. Example: E = 2, N = 1, C = 3
            ' puts equities at rows 4 and 5, the NSE count at 7 and its contract at 8, and the
            ' NCDEX count at 10 with contracts at 11 to 13.
            lintEquityCount = CInt(mrecSecurityDetailsGroups.getField(3, 0))
            If CInt(mrecSecurityDetailsGroups.getField(3, 0)) > 0 Then
                For loopCounter As Integer = lintRowCounter To lintRowCounter + lintEquityCount - 1
                    ' Each item goes into both the listbox and the snapshot; Save matches the two
                    ' by Id and MarketId, not by object identity.
                    lobjSecurityContract = New SecurityContractItem(mrecSecurityDetailsGroups.getField(loopCounter, 0), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 1), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 2), _
                                                                    MKT_EQUITY_VALUE)
                    lbxAssignedSecurities.Items.Add(lobjSecurityContract)
                    mcolAssignedSecurities.Add(lobjSecurityContract)
                Next
            End If

            'NSE contracts
            lintRowCounter = lintRowCounter + lintEquityCount + 1
            ' Row 4 + E is stepped over, so with no equities the NSE count is read from row 5.
            lintNSECount = CInt(mrecSecurityDetailsGroups.getField(lintRowCounter, 0))
            If lintNSECount > 0 Then
                For loopCounter As Integer = lintRowCounter + 1 To lintRowCounter + lintNSECount
                    lobjSecurityContract = New SecurityContractItem(mrecSecurityDetailsGroups.getField(loopCounter, 0), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 1), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 2), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 3), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 4), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 5), _
                                                                    MKT_DERIVATIVE_VALUE)
                    lbxAssignedSecurities.Items.Add(lobjSecurityContract)
                    mcolAssignedSecurities.Add(lobjSecurityContract)
                Next
            End If

            'NCDEX contracts
            lintRowCounter = lintRowCounter + lintNSECount + 2
            ' Adding N + 2 moves past the N contract rows and one more row; with E = 0 and N = 0
            ' the NCDEX count is read from row 7.
            lintNCDEXCount = CInt(mrecSecurityDetailsGroups.getField(lintRowCounter, 0))
            If lintNCDEXCount > 0 Then
                For loopCounter As Integer = lintRowCounter + 1 To lintRowCounter + lintNCDEXCount
                    lobjSecurityContract = New SecurityContractItem(mrecSecurityDetailsGroups.getField(loopCounter, 0), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 1), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 2), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 3), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 4), _
                                                                    mrecSecurityDetailsGroups.getField(loopCounter, 5), _
                                                                    MKT_COMMODITIES_VALUE)
                    lbxAssignedSecurities.Items.Add(lobjSecurityContract)
                    mcolAssignedSecurities.Add(lobjSecurityContract)
                Next
            End If

            Me.Cursor = Cursors.Default
        Else
            ' A non-zero status only restores the cursor; no message is shown, and the emptied
            ' list and new empty snapshot remain.
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' To Save Security group details into the database by giving calls to the appropriate functions.
    ''' Also display the appropriate message according to the response from ServerSide.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnSaveSecurityGroupDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSecurityGroupDetails.Click
        Dim arr_ParamNames As String() = Nothing
        Dim arr_ParamValues As String() = Nothing
        Dim strReturnValueString As String
        Dim strEquityAddCollectionString As String
        Dim strNCDEXAddCollectionString As String
        Dim strNSEAddCollectionString As String
        Dim strEquityDeleteCollectionString As String
        Dim strNCDEXDeleteCollectionString As String
        Dim strNSEDeleteCollectionString As String
        Dim lblnSecurityIsInCollection As Boolean
        Dim lobjSearchSecurityGroup As SecurityGroup = Nothing

        Me.Cursor = Cursors.WaitCursor


        Try

            'Initialise the collection strings
            strEquityAddCollectionString = SRCH_BLANK_STRING
            strNCDEXAddCollectionString = SRCH_BLANK_STRING
            strNSEAddCollectionString = SRCH_BLANK_STRING
            strEquityDeleteCollectionString = SRCH_BLANK_STRING
            strNCDEXDeleteCollectionString = SRCH_BLANK_STRING
            strNSEDeleteCollectionString = SRCH_BLANK_STRING
            strReturnValueString = SRCH_BLANK_STRING

            ' Add mode sends every listed item as an addition; each market gets its own list
            ' because the server takes equity securities, NSE contracts and NCDEX contracts in
            ' separate parameters.
            If mblnAddMode = True Then
                'Checked for Securities added through GUI.
                For Each lobjSecurityContract As SecurityContractItem In Me.lbxAssignedSecurities.Items
                    Select Case lobjSecurityContract.MarketId

                        Case MKT_EQUITY_VALUE
                            If strEquityAddCollectionString Is Nothing Then
                                strEquityAddCollectionString = lobjSecurityContract.Id
                            Else
                                ' Each new id is placed in front with FS between, so every list
                                ' runs in reverse listbox order.
                                strEquityAddCollectionString = lobjSecurityContract.Id & FS & strEquityAddCollectionString
                            End If

                        Case MKT_DERIVATIVE_VALUE
                            If strNSEAddCollectionString Is Nothing Then
                                strNSEAddCollectionString = lobjSecurityContract.Id
                            Else
                                strNSEAddCollectionString = lobjSecurityContract.Id & FS & strNSEAddCollectionString
                            End If
                        Case MKT_COMMODITIES_VALUE
                            If strNCDEXAddCollectionString Is Nothing Then
                                strNCDEXAddCollectionString = lobjSecurityContract.Id
                            Else
                                strNCDEXAddCollectionString = lobjSecurityContract.Id & FS & strNCDEXAddCollectionString
                            End If
                    End Select

                Next
            ElseIf mblnEditMode = True Then
                'Checked for Securities added through GUI not in collection.
                lobjSearchSecurityGroup = CType(Me.lvwSecurityGroup.SelectedItems(0), SecurityGroup)
                ' The group list is disabled during editing, so its selection is still the group
                ' that Edit accepted. Additions are listbox items with no snapshot entry of the
                ' same Id and MarketId.
                For Each lobjListBoxSecurityContracts As SecurityContractItem In Me.lbxAssignedSecurities.Items
                    lblnSecurityIsInCollection = False
                    If Not Me.mcolAssignedSecurities Is Nothing Then
                        For Each lobjSecurityContract As SecurityContractItem In Me.mcolAssignedSecurities
                            If lobjListBoxSecurityContracts.Id = lobjSecurityContract.Id And _
                                lobjListBoxSecurityContracts.MarketId = lobjSecurityContract.MarketId Then
                                lblnSecurityIsInCollection = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not lblnSecurityIsInCollection Then
                        Select Case lobjListBoxSecurityContracts.MarketId
                            Case MKT_EQUITY_VALUE
                                If strEquityAddCollectionString Is Nothing Then
                                    strEquityAddCollectionString = lobjListBoxSecurityContracts.Id
                                Else
                                    strEquityAddCollectionString = lobjListBoxSecurityContracts.Id & FS & strEquityAddCollectionString
                                End If
                            Case MKT_DERIVATIVE_VALUE
                                If strNSEAddCollectionString Is Nothing Then
                                    strNSEAddCollectionString = lobjListBoxSecurityContracts.Id
                                Else
                                    strNSEAddCollectionString = lobjListBoxSecurityContracts.Id & FS & strNSEAddCollectionString
                                End If
                            Case MKT_COMMODITIES_VALUE
                                If strNCDEXAddCollectionString Is Nothing Then
                                    strNCDEXAddCollectionString = lobjListBoxSecurityContracts.Id
                                Else
                                    strNCDEXAddCollectionString = lobjListBoxSecurityContracts.Id & FS & strNCDEXAddCollectionString
                                End If
                        End Select
                    End If

                Next

                'Checked for Securities in collection removed through GUI.
                If Not Me.mcolAssignedSecurities Is Nothing Then
                    ' Deletions come from the reverse check, snapshot entries no longer in the
                    ' listbox. Example: snapshot {A, B} and listbox {B, C} give C as an addition
                    ' and A as a deletion, each in its own market's list. Both passes compare
                    ' every pair, so the work grows with the product of the two sizes.
                    For Each lobjSecurityContract As SecurityContractItem In Me.mcolAssignedSecurities
                        lblnSecurityIsInCollection = False
                        For Each lobjListBoxSecurityContracts As SecurityContractItem In Me.lbxAssignedSecurities.Items
                            If lobjSecurityContract.Id = lobjListBoxSecurityContracts.Id And _
                                lobjSecurityContract.MarketId = lobjListBoxSecurityContracts.MarketId Then
                                lblnSecurityIsInCollection = True
                                Exit For
                            End If
                        Next
                        If Not lblnSecurityIsInCollection Then
                            Select Case lobjSecurityContract.MarketId
                                Case MKT_EQUITY_VALUE
                                    If strEquityDeleteCollectionString Is Nothing Then
                                        strEquityDeleteCollectionString = lobjSecurityContract.Id
                                    Else
                                        strEquityDeleteCollectionString = lobjSecurityContract.Id & FS & strEquityDeleteCollectionString
                                    End If
                                Case MKT_DERIVATIVE_VALUE
                                    If strNSEDeleteCollectionString Is Nothing Then
                                        strNSEDeleteCollectionString = lobjSecurityContract.Id
                                    Else
                                        strNSEDeleteCollectionString = lobjSecurityContract.Id & FS & strNSEDeleteCollectionString
                                    End If
                                Case MKT_COMMODITIES_VALUE
                                    If strNCDEXDeleteCollectionString Is Nothing Then
                                        strNCDEXDeleteCollectionString = lobjSecurityContract.Id
                                    Else
                                        strNCDEXDeleteCollectionString = lobjSecurityContract.Id & FS & strNCDEXDeleteCollectionString
                                    End If
                            End Select
                        End If
                    Next
                End If
            End If

            ' Add mode sends the name, purpose and limits plus the three add lists, with no group
            ' id.
            If mblnAddMode = True Then

                ' Prepare Parameter Name and Value for Adding Security Group details
                arr_ParamNames = New String(7) {}
                arr_ParamValues = New String(7) {}
                arr_ParamNames(0) = Constants.SecurityGroupBean.f_Name
                arr_ParamValues(0) = txtSGName.Text.Trim
                arr_ParamNames(1) = Constants.SecurityGroupBean.f_Purpose
                arr_ParamValues(1) = txtSGPurpose.Text.Trim
                arr_ParamNames(2) = Constants.SecurityGroupBean.f_ForLimits
                arr_ParamValues(2) = txtSGForLimits.Text.Trim
                arr_ParamNames(3) = PARAMADDSECURITIES
                arr_ParamValues(3) = strEquityAddCollectionString
                arr_ParamNames(4) = PARAMADDCONTRACTS
                arr_ParamValues(4) = strNSEAddCollectionString
                arr_ParamNames(5) = PARAMADDNCDEXCONTRACTS
                arr_ParamValues(5) = strNCDEXAddCollectionString


            ElseIf mblnEditMode = True Then

                ' Prepare Parameter Name and Value for Updating Security Group details
                arr_ParamNames = New String(12) {}
                arr_ParamValues = New String(12) {}
                ' Edit mode also sends the group id and the row state held by the list item,
                ' together with three add and three delete lists; after a successful edit the
                ' item's row state is replaced from the reply.
                arr_ParamNames(0) = Constants.SecurityGroupBean.f_Id
                arr_ParamValues(0) = lobjSearchSecurityGroup.SecurityGroupId
                arr_ParamNames(1) = Constants.SecurityGroupBean.f_Name
                arr_ParamValues(1) = txtSGName.Text.Trim
                arr_ParamNames(2) = Constants.SecurityGroupBean.f_Purpose
                arr_ParamValues(2) = txtSGPurpose.Text.Trim
                arr_ParamNames(3) = Constants.SecurityGroupBean.f_ForLimits
                arr_ParamValues(3) = txtSGForLimits.Text.Trim
                arr_ParamNames(4) = Constants.SecurityGroupBean.f_RowState
                arr_ParamValues(4) = lobjSearchSecurityGroup.Rowstate
                arr_ParamNames(5) = PARAMADDSECURITIES
                arr_ParamValues(5) = strEquityAddCollectionString
                arr_ParamNames(6) = PARAMADDCONTRACTS
                arr_ParamValues(6) = strNSEAddCollectionString
                arr_ParamNames(7) = PARAMADDNCDEXCONTRACTS
                arr_ParamValues(7) = strNCDEXAddCollectionString
                arr_ParamNames(8) = PARAMDELETESECURITIES
                arr_ParamValues(8) = strEquityDeleteCollectionString
                arr_ParamNames(9) = PARAMDELETECONTRACTS
                arr_ParamValues(9) = strNSEDeleteCollectionString
                arr_ParamNames(10) = PARAMDELETENCDEXCONTRACTS
                arr_ParamValues(10) = strNCDEXDeleteCollectionString



            End If

            'Assign the response message from the GetDataFromStocks into a string variable.
            If mblnAddMode = True Then
                ' The add flag is tested first, so it decides the endpoint when both flags are
                ' set.
                strReturnValueString = mfdsGetDataFromStocks.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_ADD_SECURITYGROUPDETAILS, arr_ParamNames, arr_ParamValues, False, Nothing)
            ElseIf mblnEditMode = True Then
                strReturnValueString = mfdsGetDataFromStocks.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_EDIT_SECURITYGROUPDETAILS, arr_ParamNames, arr_ParamValues, False, Nothing)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, EMPTY_STRING, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try

        'Display it in a message box forming Happy String/ Unhappy String
        mrecSecurityDetailsGroups = New RecordSplitter.RecordHelper(strReturnValueString)

        ' A non-zero status is shown as an error and the form stays in its current mode with Save
        ' still enabled.
        If CDbl(mrecSecurityDetailsGroups.getField(0, 0)) <> 0 Then 'Database Exception
            CommonDialog.MyMessage.Show(mrecSecurityDetailsGroups.getField(0, 1).ToString, EMPTY_STRING, Me.Text, CustomDialogIcons.Error)
        Else
            CommonDialog.MyMessage.Show(mrecSecurityDetailsGroups.getField(0, 1).ToString, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            ' ClearVariables empties the assigned list and search panel before the group list is
            ' updated.
            ClearVariables()

            'Code for ADD mode.
            If mblnAddMode = True Then
                ' The new group is built from getField(1, 0), getField(1, 1) and getField(1, 2) of
                ' the reply with the typed name as its second argument; the name is read here,
                ' before the next line clears the box.
                lobjSearchSecurityGroup = New SecurityGroup(mrecSecurityDetailsGroups.getField(1, 0), txtSGName.Text.Trim, mrecSecurityDetailsGroups.getField(1, 1), mrecSecurityDetailsGroups.getField(1, 2))
                lvwSecurityGroup.Items.Add(lobjSearchSecurityGroup)
                txtSGName.Text = EMPTY_STRING
            ElseIf mblnEditMode = True Then
                'Code for EDIT mode.
                For Each lobjSecurityGroup As SecurityGroup In lvwSecurityGroup.Items
                    ' The matching list item is updated in place, taking its name from the text
                    ' box and its row state from getField(1, 0).
                    If lobjSecurityGroup.SecurityGroupId = lobjSearchSecurityGroup.SecurityGroupId Then
                        lobjSecurityGroup.SecurityGroupName = txtSGName.Text.Trim
                        lobjSecurityGroup.Rowstate = mrecSecurityDetailsGroups.getField(1, 0)
                        Exit For
                    End If
                Next
                ' Reloading details after the name update lets the Edit check and the snapshot
                ' match the saved state; it also replaces mrecSecurityDetailsGroups, which is why
                ' the reply fields are read before this call.
                btnGetSecurityGroupDetails_Click(sender, e)
            End If

            btnSaveSecurityGroupDetails.Enabled = False
            DisableSecurityPanel(False)
            ' Group search, Add, Delete and Get Details come back on; Edit is on again only in
            ' edit mode, where the reload above enabled it.
            DisableSecurityControls(True)
            txtSGName.Enabled = False
            btnAddSecurityGroup.Enabled = True
            lvwSecurityGroup.Enabled = True
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' To Cancel the all changes made by the user during Adding of a Client and return to Searched Entity details.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnCancelSearchSecurityGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel discards the assigned list and the snapshot without contacting the server; the
        ' mode flags keep their values until the next Add or Edit click.
        ClearVariables()

        txtSGName.Text = EMPTY_STRING

        'clear all lvw
        lvwSecurityGroup.SelectedItems.Clear()
        ' The group list is re-enabled because Add and Edit disable it while changes are pending.
        lvwSecurityGroup.Enabled = True
        mrecSecurityDetailsGroups = Nothing
        mcolAssignedSecurities = Nothing

        'Again redisplay those Entity details which were searched
        DisableSecurityControls(True)
        txtSGName.Enabled = False

        'Disable the save button and the assign and remove buttons
        btnSaveSecurityGroupDetails.Enabled = False
        ' Edit stays off after Cancel, so Get Details has to run again before a group can be
        ' edited.
        DisableSecurityPanel(False)

    End Sub

    ''' <summary>
    ''' Redirects all the form controls to enable the User to add details to the Entity details.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnAddSecurityGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSecurityGroup.Click

        ' The group buttons are locked while the new group is built, so no search or selection can
        ' change what Save sends.
        DisableSecurityControls(False)
        btnAddSecurityGroup.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = True
        DisableSecurityPanel(True)
        txtSGName.Enabled = True
        txtSGName.Text = EMPTY_STRING
        txtSGName.Focus()

        'disable the listview
        lvwSecurityGroup.Enabled = False


        'assigning a value to the AddMode
        mblnAddMode = True

        'Clear the Securities panel.
        ClearVariables()

        'clear all lvw
        lvwSecurityGroup.SelectedItems.Clear()

        ' Assigning the number 0 to Text relies on Visual Basic's implicit conversion, so both
        ' boxes show "0".
        txtSGPurpose.Text = 0
        txtSGForLimits.Text = 0

    End Sub

    ''' <summary>
    ''' Redirects all the form controls to enable the User to edit a selected details to the Security Group details.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnEditSecurityGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSecurityGroup.Click

        'Check if items are selected
        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Edit applies only to the group last loaded by Get Details; a different selection is
        ' refused with a message naming both groups.
        Dim lobjIssuedGroupDetails As SecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)

        'Check if the selected Security Group is the one whose details are shown, if not give a message
        If mstrSecurityGroupName <> lobjIssuedGroupDetails.SecurityGroupName Then

            CommonDialog.MyMessage.Show(MESSAGE_SEARCH_SELECTED_SG + mstrSecurityGroupName + MESSAGE_SEARCH_OTHER_SG + lobjIssuedGroupDetails.SecurityGroupName + MESSAGE_SEARCH_END, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        mblnAddMode = False
        mblnEditMode = True

        btnAddSecurityGroup.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = True
        txtSGName.Enabled = True

        DisableSecurityControls(False)
        DisableSecurityPanel(True)

        lvwSecurityGroup.Enabled = False

        ' Purpose and limits are reset to 0 rather than loaded from the group, so Save sends 0
        ' unless the user types new values.
        txtSGPurpose.Text = 0
        txtSGForLimits.Text = 0

        'Check for User Access Level
        If Not mUtilLoginDetails Is Nothing Then
            ' The access check runs after the form has switched to edit mode: administrator groups
            ' need an administrator user, employee groups need an administrator or an employee,
            ' and other group types are not checked. Without login details the check is skipped.
            Select Case lobjIssuedGroupDetails.SecurityGroupType
                Case USER_TYPE_ADMINISTRATOR
                    If CDbl(mUtilLoginDetails.UserType) <> USER_TYPE_ADMINISTRATOR Then
                        CommonDialog.MyMessage.Show(MESSAGE_ERROR_OCCURRED_0041, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
                        ' A refusal turns off only Save and the assign panel; edit mode and the
                        ' disabled group list remain until Cancel.
                        btnSaveSecurityGroupDetails.Enabled = False
                        DisableSecurityPanel(False)
                        Exit Sub
                    End If
                Case USER_TYPE_EMPLOYEE
                    If CDbl(mUtilLoginDetails.UserType) <> USER_TYPE_ADMINISTRATOR And CDbl(mUtilLoginDetails.UserType) <> USER_TYPE_EMPLOYEE Then
                        CommonDialog.MyMessage.Show(MESSAGE_ERROR_OCCURRED_0041, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
                        btnSaveSecurityGroupDetails.Enabled = False
                        DisableSecurityPanel(False)
                        Exit Sub
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    '''To delete an existing Security Group by giving a call to the appropriate function.Also display the appropriate message according to the response from ServerSide
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnDeleteSecurityGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSecurityGroup.Click
        Dim strResultXml As String

        'check if items in the listview
        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select the Security Group to be deleted.", EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' The panels are cleared before the request, so the assigned list is empty whether or not
        ' the delete succeeds.
        ClearVariables()
        DisableSecurityPanel(False)

        txtSGName.Text = EMPTY_STRING
        txtSGName.Enabled = False
        Dim arr_ParamNames(3) As String
        Dim arr_ParamValues(3) As String

        Dim lobjIssuedGroupDetails As SecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)

        Try
            arr_ParamNames(0) = Constants.SecurityGroupBean.f_Id
            arr_ParamValues(0) = lobjIssuedGroupDetails.SecurityGroupId
            ' Only the group id is sent; the other three slots stay Nothing.
            strResultXml = mfdsGetDataFromStocks.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_DELETE_SECURITYGROUP, arr_ParamNames, arr_ParamValues, False, Nothing)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        mrecSecurityDetailsGroups = New RecordSplitter.RecordHelper(strResultXml)

        ' Delete of the Security Group was successful
        If CDbl(mrecSecurityDetailsGroups.getField(0, 0)) = 0 Then

            'remove item from the listview
            CommonDialog.MyMessage.Show(mrecSecurityDetailsGroups.getField(0, 1).ToString, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
            ' Only on success is the group removed from the list; Get Details and Delete stay
            ' enabled while any group remains.
            lvwSecurityGroup.Items.Remove(lobjIssuedGroupDetails)
            btnAddSecurityGroup.Enabled = True
            btnFindSecurityGroups.Enabled = True

            If lvwSecurityGroup.Items.Count > 0 Then
                btnGetSecurityGroupDetails.Enabled = True
                btnDeleteSecurityGroup.Enabled = True
            Else
                btnGetSecurityGroupDetails.Enabled = False
                btnDeleteSecurityGroup.Enabled = False
            End If
        Else

            CommonDialog.MyMessage.Show(mrecSecurityDetailsGroups.getField(0, 1).ToString, EMPTY_STRING, Me.Text, CustomDialogIcons.Information)
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Occur when user doubleclick on any Security Group in the Listview then displaying the selected 
    ''' Security Group details.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lvwSecurityGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSecurityGroup.DoubleClick

        ' Reuses the Get Details handler, which checks the selection itself.
        btnGetSecurityGroupDetails_Click(Me, e)

    End Sub

    ''' <summary>
    ''' Occur when user clicks the close button to end the form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' To enable or disable the Security Group Buttons
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisableSecurityControls(ByVal enable As Boolean)

        ' The parameter enables when True, despite the method's name; callers pass False to lock
        ' the group buttons during Add or Edit.
        btnFindSecurityGroups.Enabled = enable
        btnAddSecurityGroup.Enabled = enable
        btnDeleteSecurityGroup.Enabled = enable
        btnGetSecurityGroupDetails.Enabled = enable

    End Sub

    ''' <summary>
    ''' Same convention for the assign and remove buttons, which only Add and Edit turn on.
    ''' </summary>
    Private Sub DisableSecurityPanel(ByVal enable As Boolean)
        btnAssignAllSecurities.Enabled = enable
        btnAssignSelectedSecurities.Enabled = enable
        btnRemAllSecurities.Enabled = enable
        btnRemSelectedSecurities.Enabled = enable
    End Sub

    ''' <summary>
    ''' To Clear Securities Panel
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearVariables()

        ' Leaves the snapshot, the mode flags and the group list alone; callers reset those where
        ' needed.
        txtSymbol.Text = EMPTY_STRING
        txtSelectSecurityName.Text = EMPTY_STRING
        cboMarket.SelectedIndex = -1
        'clear all lvw
        lvwSecurities.Columns.Clear()
        lvwSecurities.Items.Clear()
        Me.lbxAssignedSecurities.Items.Clear()

    End Sub


    ''' <summary>
    ''' To Add Column Type of the ListView
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddColumnType()

        'Add appropriate columns into Security ListView
        lvwSecurities.Columns.Clear()
        ' The ID column has width 0, so it exists but stays hidden.
        lvwSecurities.Columns.Add(ID, 0, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add(CONTRACT_SYMBOL, 130, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add(CONTRACT_SERIES, 100, HorizontalAlignment.Center)

    End Sub

    ''' <summary>
    ''' To populate the ListView
    ''' </summary>
    ''' <param name="pobjRecordHelper"></param>
    ''' <remarks></remarks>
    Private Sub populateSecurityListView(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim strSecurityId As String
        Dim strSymbol As String
        Dim strSeries As String
        ' Layout is suspended while rows are added; a reply with no more records than
        ' ROW_DATA_START adds no rows.
        Me.lvwSecurities.SuspendLayout()
        Me.lvwSecurities.Items.Clear()

        AddColumnType()

        If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then

            For loopCounter As Integer = ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1

                ' Fields are read by name, so their order within a record does not matter here.
                strSecurityId = pobjRecordHelper.getFieldByName(loopCounter, Constants.SecurityBean.f_Id)
                strSymbol = pobjRecordHelper.getFieldByName(loopCounter, Constants.SecurityBean.f_Symbol)
                strSeries = pobjRecordHelper.getFieldByName(loopCounter, Constants.SecurityBean.f_Series)
                Me.lvwSecurities.Items.Add(New SecurityContractItem(strSecurityId, strSymbol, strSeries, MKT_EQUITY_VALUE))

            Next
        End If

        Me.lvwSecurities.ResumeLayout()

    End Sub

    ''' <summary>
    ''' To populate the NCDEX ListView
    ''' </summary>
    ''' <param name="pobjRecordHelper"></param>
    ''' <remarks></remarks>
    Private Sub populateNCDEXContractListView(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim strId As String
        Dim strInstrumentType As String
        Dim strSymbol As String
        Dim strExpiryDate As String
        Dim strStrikePrice As String
        Dim strOptionType As String

        Me.lvwSecurities.SuspendLayout()
        Me.lvwSecurities.Items.Clear()

        Try
            ' Contract results share one column set, built by AddContractColumnType, for both
            ' derivative and commodity markets.
            AddContractColumnType()

            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then

                For loopCounter As Integer = ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    strId = pobjRecordHelper.getFieldByName(loopCounter, Constants.NCDEXContractBean.f_Id)
                    strInstrumentType = pobjRecordHelper.getFieldByName(loopCounter, Constants.NCDEXContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(loopCounter, Constants.NCDEXContractBean.f_Symbol)
                    strExpiryDate = pobjRecordHelper.getFieldByName(loopCounter, Constants.NCDEXContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(loopCounter, Constants.NCDEXContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(loopCounter, Constants.NCDEXContractBean.f_OptionType)

                    ' Commodity contracts are tagged with MKT_COMMODITIES_VALUE, which on Save
                    ' routes their ids into the NCDEX lists.
                    Me.lvwSecurities.Items.Add(New SecurityContractItem(strId, strInstrumentType, strSymbol, strExpiryDate, strStrikePrice, strOptionType, MKT_COMMODITIES_VALUE))

                Next
            End If

            ' Any exception is written to the log instead of reaching the caller, and Finally
            ' restores the cursor either way.
            Me.lvwSecurities.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog(MESSAGE_ERROR_OCCURRED_0054 + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' To populate the NSE ListView
    ''' </summary>
    ''' <param name="pobjRecordHelper"></param>
    ''' <remarks></remarks>
    Private Sub populateNSEContractListView(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim strId As String
        Dim strInstrumentType As String
        Dim strSymbol As String
        Dim strExpiryDate As String
        Dim strStrikePrice As String
        Dim strOptionType As String

        Me.lvwSecurities.SuspendLayout()
        Me.lvwSecurities.Items.Clear()

        Try
            AddContractColumnType()

            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then

                For loopCounter As Integer = ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    strId = pobjRecordHelper.getFieldByName(loopCounter, Constants.NSEContractBean.f_Id)
                    strInstrumentType = pobjRecordHelper.getFieldByName(loopCounter, Constants.NSEContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(loopCounter, Constants.NSEContractBean.f_Symbol)
                    strExpiryDate = pobjRecordHelper.getFieldByName(loopCounter, Constants.NSEContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(loopCounter, Constants.NSEContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(loopCounter, Constants.NSEContractBean.f_OptionType)

                    ' Tagged with MKT_DERIVATIVE_VALUE; on Save this routes the id into the NSE
                    ' contract lists.
                    Me.lvwSecurities.Items.Add(New SecurityContractItem(strId, strInstrumentType, strSymbol, strExpiryDate, strStrikePrice, strOptionType, MKT_DERIVATIVE_VALUE))

                Next
            End If

            Me.lvwSecurities.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog(MESSAGE_ERROR_OCCURRED_0054 + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' To Add Column Type of the ListView
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddContractColumnType()

        'Add appropriate columns into Security ListView
        lvwSecurities.Columns.Clear()
        ' The hidden ID column again comes first, followed by the contract detail columns.
        lvwSecurities.Columns.Add(ID, 0, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add(CONTRACT_SYMBOL, 100, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add(CONTRACT_INSTRUMENT, 120, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add(CONTRACT_EXPIRYDATE, 100, HorizontalAlignment.Right)
        lvwSecurities.Columns.Add(CONTRACT_STRIKEPRICE, 50, HorizontalAlignment.Right)
        lvwSecurities.Columns.Add(CONTRACT_OPTIONTYPE, 50, HorizontalAlignment.Center)

    End Sub


    ''' <summary>
    ''' Returns True if the Security is already in the Assigned Security
    ''' </summary>
    ''' <param name="pobjSecurity"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSecurityAssigned(ByVal pobjSecurity As SecurityContractItem) As Boolean
        Dim lblnSecurityIsInList As Boolean
        lblnSecurityIsInList = False

        ' A linear scan of the listbox; an empty list returns False without entering the loop.
        For lintLoopCounter As Integer = 0 To Me.lbxAssignedSecurities.Items.Count - 1
            Dim lobjSecurity As SecurityContractItem = CType(Me.lbxAssignedSecurities.Items(lintLoopCounter), SecurityContractItem)
            ' A match needs both the same Id and the same market.
            If lobjSecurity.Id = pobjSecurity.Id And lobjSecurity.MarketId = pobjSecurity.MarketId Then
                lblnSecurityIsInList = True
                Exit For
            End If
        Next

        Return lblnSecurityIsInList
    End Function

#End Region

End Class

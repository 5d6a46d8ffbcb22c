' Lets a user view and edit which CP codes are assigned to a back-office ID for one exchange and
' market pair, and which of those codes is the default. View sends the exchange, market and
' back-office ID to a server servlet. It fills the left list with the available codes and the
' right list with the assigned ones, and marks the default. Add, Add INST and Remove move entries
' between the two lists and log them into strAddedRecord and strRemovedRecord. Save posts the
' right list and the default code, and on success rebuilds the shared CP master table held by
' UtilityEMS. Changing the exchange, market or back-office ID clears both lists, so View has to
' run again before editing.
Imports GUI.cmpCommon
Imports DataForStocks
Imports RecordSplitter
Imports Infrastructure
Imports Utilities.UtilitiesHelper
Imports Utilities
Imports Constants
Imports Constants.General
Imports CommonDialog

Public Class CPCode
    Public mobjFrmUserSearch As Search.frmUserSearch
    Public mobjfrmSearchProfile As New Search.frmProfileSearch
    Public mobjUtilityConnParameters As UtilityConnParameters
    ''' <summary>
    ''' Shared, so every CPCode instance sees the same reference.
    ''' </summary>
    Public Shared mobjUtilityScript As UtilityScript
    Public mobjUtilityEMS As UtilityEMS
    Public mobjUtilityLoginDetails As UtilityLoginDetails
    ''' <summary>
    ''' Holds the raw reply of the latest View or Save request; both handlers overwrite it before
    ''' parsing.
    ''' </summary>
    Private mstrServerResponse As String = String.Empty
    ''' <summary>
    ''' Running log of codes moved into the selected list, each followed by RECORD_SEPARATOR;
    ''' nothing in this class clears it, so it keeps growing across clicks.
    ''' </summary>
    Public strAddedRecord As String = String.Empty
    ''' <summary>
    ''' Running log of codes taken out of the selected list, in the same separator format as
    ''' strAddedRecord.
    ''' </summary>
    Public strRemovedRecord As String = String.Empty
    ''' <summary>
    ''' marrData receives the split server reply in both View and Save, so its shape depends on
    ''' which handler ran last.
    ''' </summary>
    Dim marrData(), marrRecord(), marrSubRecord(), marrResponse() As String
    Dim mobjRecordHelper As RecordHelper
    Dim mblnFormSearched As Boolean
    Private mintSerialNOCount As Integer
    Private mstrBitNo, mstrSubBrokerID, mOperationId, mstrCPCodes, mstrCpCodeValue1 As String
    Private mhstSubUserRights As Hashtable
    Private mblnIsMdiChild As Boolean
    Public mblnCalledFromTab As Boolean
    Public mstrUSLoginID As String
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Private mFrmParentForm As Form
    Dim mblnControlsEnabled As Boolean
    Dim mblnKeyDown As Boolean
    Private strCpcode, strCpCodeValues As String
    Private mobjFrmCallingForm As Form
    Dim mblnSetNavigation As Boolean
    ''' <summary>
    ''' Read by OnParentChanged to decide whether btnView is installed as, or removed as, the host
    ''' form's accept button.
    ''' </summary>
    Private mblnSetAcceptButton As Boolean = True
    Dim mblnCallFromTab As Boolean = True
    ''' <summary>
    ''' Parameter name and value arrays are grown with ReDim Preserve by View (to 5 slots) and Save
    ''' (to 7 slots); slots a handler doesn't fill keep whatever an earlier call left there.
    ''' </summary>
    Public larrParameterName() As String
    Public larrParameterValue() As String
    Public lstDataList() As String
    ''' <summary>
    ''' Snapshot of the selected list as View loaded it, sized one slot larger than the item count.
    ''' </summary>
    Public listSelectedCPCodes() As String
    Private mblnCheckINSTClient As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The DesignMode guard keeps the designer from calling the singletons below.
    ''' </summary>
    Private Sub CPCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not DesignMode Then
            ' UtilityEMS has to be obtained before FillCombos, because FillCombos does nothing
            ' while mobjUtilityEMS is Nothing. Setting a SelectedIndex on an empty combo would
            ' throw.
            mobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
            mobjUtilityEMS = UtilityEMS.GetInstance
            mobjUtilityConnParameters = UtilityConnParameters.GetInstance
            mobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
            FillCombos()
            ' Setting the exchange index raises cboExchange_SelectedIndexChanged, which clears
            ' both lists and the default labels.
            cboExchange.SelectedIndex = 0
            cboMarket.SelectedIndex = 0
            mobjUtilityLoginDetails = UtilityLoginDetails.GETInstance
            ' LoginDetails is assigned before the text. The text comes from strUSLoginID, so
            ' SetBackOfficeID or the property has to be set before Load for the value to show.
            ctlBackOfficeId.LoginDetails = mobjUtilityLoginDetails
            ctlBackOfficeId.SetBackOfficeText = strUSLoginID
        End If
    End Sub
    '-- This property represents the accept button for the form on which this control is hosted
    Public ReadOnly Property GetAcceptButton() As Button
        Get
            ' Returns btnSave, while OnParentChanged installs btnView as the host form's accept
            ' button; the two can differ.
            Return btnSave
        End Get
    End Property
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mFrmParentForm = Value
        End Set
    End Property
    Public WriteOnly Property BackOfficeId() As String
        Set(ByVal Value As String)
            ' Setting an ID locks the back-office control and raises mblnCalledFromTab, the same
            ' flag that IsNotCalledFromTab reads and writes.
            If Not ctlBackOfficeId Is Nothing Then
                ctlBackOfficeId.SetBackOfficeText = Value
                ctlBackOfficeId.Enabled = False
                mblnCalledFromTab = True
            End If
        End Set
    End Property
    Public Property IsMdiChild() As Boolean
        Get
            Return mblnIsMdiChild
        End Get
        Set(ByVal Value As Boolean)
            mblnIsMdiChild = Value
        End Set
    End Property

    Public Property CallingForm() As Form
        Get
            Return mobjFrmCallingForm
        End Get
        Set(ByVal Value As Form)
            mobjFrmCallingForm = Value
        End Set
    End Property
    Public Property strUSLoginID() As String
        Get
            Return mstrUSLoginID
        End Get
        Set(ByVal Value As String)
            mstrUSLoginID = Value
        End Set
    End Property
    Public Property IsNotCalledFromTab() As Boolean
        Get
            Return mblnCalledFromTab
        End Get
        Set(ByVal Value As Boolean)
            mblnCalledFromTab = Value
        End Set
    End Property
    Public Property IsINSTClient() As Boolean
        Get
            Return mblnCheckINSTClient
        End Get
        Set(ByVal Value As Boolean)
            mblnCheckINSTClient = Value
        End Set
    End Property
    ''' <summary>
    ''' Re-enables the editing controls and removes the NOT_AUTH tooltips, then clears both lists.
    ''' Resetting the combos to index 0 fires their change handlers, which clear the default labels
    ''' as well.
    ''' </summary>
    Public Sub EnableControls()
        Try
            btnSave.Enabled = True
            btnAdd.Enabled = True
            btnRemove.Enabled = True
            lstCPCode.Enabled = True
            btnView.Enabled = True
            lstSelCPCode.Enabled = True
            ttpCpCode.RemoveAll()
            If lstCPCode.Items.Count > 0 Then
                lstCPCode.Items.Clear()
            End If
            If lstSelCPCode.Items.Count > 0 Then
                lstSelCPCode.Items.Clear()
            End If
            cboExchange.SelectedIndex = 0
            cboMarket.SelectedIndex = 0
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' True enables the same controls EnableControls does, without clearing any data. False
    ''' disables the View, Save, Add and Remove buttons and both lists; of these, all except
    ''' btnRemove get the NOT_AUTH tooltip.
    ''' </summary>
    Public Sub SetIfINSTClient(ByVal IsINSTClient As Boolean)
        Try
            If IsINSTClient Then
                btnSave.Enabled = True
                btnAdd.Enabled = True
                btnRemove.Enabled = True
                lstCPCode.Enabled = True
                btnView.Enabled = True
                lstSelCPCode.Enabled = True
                ttpCpCode.RemoveAll()
            Else
                ttpCpCode.SetToolTip(btnView, NOT_AUTH)
                ttpCpCode.SetToolTip(btnAdd, NOT_AUTH)
                ttpCpCode.SetToolTip(lstCPCode, NOT_AUTH)
                ttpCpCode.SetToolTip(lstSelCPCode, NOT_AUTH)
                ttpCpCode.SetToolTip(btnSave, NOT_AUTH)
                btnView.Enabled = False
                btnSave.Enabled = False
                btnAdd.Enabled = False
                btnRemove.Enabled = False
                lstCPCode.Enabled = False
                lstSelCPCode.Enabled = False
            End If
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Loads a bitmask into check boxes. Every check box is cleared first, then each one whose Tag
    ''' shares a set bit with pstrParam is checked. For example, pstrParam "5" with Tags 1, 2 and 4
    ''' checks the boxes tagged 1 and 4.
    ''' </summary>
    Private Sub ResetControls(ByRef pControlCollections As System.Windows.Forms.Control.ControlCollection, ByVal pstrParam As String)
        Dim objControl As System.Windows.Forms.Control
        For Each objControl In pControlCollections
            ' Matches the exact runtime type name against a constant, so controls derived from
            ' CheckBox are not included unless the constant names them.
            If objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(objControl, CheckBox).Checked = False
            End If
        Next
        Try
            If Not pstrParam = NULL_STRING Then
                For Each objCheckControl As System.Windows.Forms.Control In pControlCollections
                    If objCheckControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                        ' VB's And on two Longs is a bitwise AND, and any nonzero result counts as
                        ' True.
                        If CType(pstrParam, Long) And CType(objCheckControl.Tag, Long) Then
                            CType(objCheckControl, CheckBox).Checked = True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Inverse of the bitmask overload of ResetControls: it adds up the Tag values of the checked
    ''' check boxes. With boxes tagged 1 and 4 checked, it returns "5". If a Tag fails to convert,
    ''' the error is logged and the sum so far is returned.
    ''' </summary>
    Private Shared Function ConvertControlCollectionToString(ByRef pControlCollection As System.Windows.Forms.Control.ControlCollection) As String
        Dim lngStringValue As Long = 0
        Try
            For Each objcontrol As Control In pControlCollection
                If objcontrol.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    If CType(objcontrol, CheckBox).Checked Then
                        lngStringValue += CType(objcontrol.Tag, Int64)
                    End If
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
        Return lngStringValue.ToString
    End Function
    ''' <summary>
    ''' Reads the comma-separated entry at IntCntr from mstrCPCodes and divides it by 10000, so
    ''' "25000" gives 2.5. An empty entry, or an index past the end, gives "0". The numeric result
    ''' is returned through an implicit conversion to String.
    ''' </summary>
    Private Function PickRightSizeValue(ByVal IntCntr As Integer) As String
        Dim arParts() As String = mstrCPCodes.Split(New Char() {","c})
        If (IntCntr < arParts.Length) Then
            If (arParts(IntCntr) = "") Then
                Return "0"
            Else
                Return Convert.ToSingle(arParts(IntCntr)) / 10000
            End If
        Else
            Return "0"
        End If
    End Function
    ''' <summary>
    ''' Checks run in a fixed order, and the first failure shows its message, focuses the offending
    ''' control and returns False. If the exchange is past index 0, the market must also be past
    ''' index 0. Once the combos pass, the pair goes to ValidExangeMarketCombination, which returns
    ''' an empty string when the pair is accepted.
    ''' </summary>
    Public Function ValidateInputValues() As Boolean
        Dim blnFlag As Boolean = True
        If ctlBackOfficeId.SubUserBackOfficeId.Trim = NULL_STRING Then
            MyMessage.Show(BACKOFFICEID_MISSING, STR_INFORMATION, Me.Text, CustomDialogIcons.INFORMATION_ICON)
            ctlBackOfficeId.Focus()
            blnFlag = False
        ElseIf cboExchange.SelectedIndex = -1 Then
            MyMessage.Show(CPCODE_EXCHANGE_DESCRIPTION, STR_INFORMATION, Me.Text, CustomDialogIcons.INFORMATION_ICON)
            cboExchange.Focus()
            blnFlag = False
        ElseIf cboMarket.SelectedIndex = -1 Then
            MyMessage.Show(CPCODE_MARKET_DESCRIPTION, STR_INFORMATION, Me.Text, CustomDialogIcons.INFORMATION_ICON)
            cboMarket.Focus()
            blnFlag = False
        ElseIf cboExchange.SelectedIndex > 0 AndAlso Not cboMarket.SelectedIndex > 0 Then
            MyMessage.Show(CPCODE_MARKET_DESCRIPTION, STR_INFORMATION, Me.Text, CustomDialogIcons.INFORMATION_ICON)
            cboMarket.Focus()
            blnFlag = False
        Else
            Dim strTempCode As String
            strTempCode = ValidExangeMarketCombination(cboExchange.Text.Trim, cboMarket.Text.Trim)
            If strTempCode <> NULL_STRING Then
                MyMessage.Show(strTempCode, STR_INFORMATION, Me.Text, CustomDialogIcons.INFORMATION_ICON)
                cboExchange.Focus()
                blnFlag = False
            Else
                blnFlag = True
            End If
        End If
        Return blnFlag
    End Function
    ''' <summary>
    ''' Recursive reset: it unchecks check boxes, sets combos to no selection and clears list
    ''' selections, and it descends into group boxes and panels. The default-code labels and
    ''' cboSetDefault are cleared again on every recursive call.
    ''' </summary>
    Private Sub ResetControls(ByRef pControlCollections As System.Windows.Forms.Control.ControlCollection)
        Try
            For Each objControl As System.Windows.Forms.Control In pControlCollections
                If objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    CType(objControl, CheckBox).Checked = False
                End If
                If objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                    CType(objControl, ComboBox).SelectedIndex = -1
                End If
                Dim objControlCollection As Control.ControlCollection
                If objControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                    objControlCollection = objControl.Controls
                    ResetControls(objControlCollection)
                End If
                If objControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                    CType(objControl, ListBox).ClearSelected()
                End If
                If objControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                    objControlCollection = objControl.Controls
                    ResetControls(objControlCollection)
                End If
            Next
            lblChangeDefaultCPCode.Text = NULL_STRING
            lblDefaultCPCode.Text = NULL_STRING
            cboSetDefault.Checked = False
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills both combos through UtilityEMS and hooks the special key-press handling on this
    ''' control's children. mblnControlsEnabled is set only when UtilityEMS is available.
    ''' </summary>
    Private Sub FillCombos()
        Try
            If Not mobjUtilityEMS Is Nothing Then
                mobjUtilityEMS.FillExchangeCombo(cboExchange, True)
                mobjUtilityEMS.FillMarketCombo(cboMarket, True)
                UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
                mblnControlsEnabled = True
            End If
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' When the control is placed on a form that has no accept button, btnView becomes that button
    ''' while mblnSetAcceptButton is True. If btnView already holds the role and the flag is False,
    ''' the role is removed. Buttons are compared by window handle, which creates the handles if
    ''' they don't exist yet.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.ParentForm IsNot Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnSetAcceptButton Then
                    Me.ParentForm.AcceptButton = btnView
                End If
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32() = btnView.Handle.ToInt32() Then
                    If Not mblnSetAcceptButton Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub
    ''' <summary>
    ''' Both combos go to UtilityEMS.OnExchangesChanged. The loaded lists and default labels are
    ''' then cleared, because they belong to the previous exchange and market pair.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        '-- The function call from Utility TO get the Market Combo box OnExchangeChange
        Try
            mobjUtilityEMS.OnExchangesChanged(cboExchange, Me.cboMarket, Nothing, True, Nothing, True)
            If lstCPCode.Items.Count > 0 Then
                lstCPCode.Items.Clear()
            End If
            If lstSelCPCode.Items.Count > 0 Then
                lstSelCPCode.Items.Clear()
            End If
            lblChangeDefaultCPCode.Text = NULL_STRING
            lblDefaultCPCode.Text = NULL_STRING
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' A market change clears the lists and default labels for the same reason an exchange change
    ''' does.
    ''' </summary>
    Private Sub cboMarket_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedValueChanged
        If lstCPCode.Items.Count > 0 Then
            lstCPCode.Items.Clear()
        End If
        If lstSelCPCode.Items.Count > 0 Then
            lstSelCPCode.Items.Clear()
        End If
        lblChangeDefaultCPCode.Text = NULL_STRING
        lblDefaultCPCode.Text = NULL_STRING
    End Sub
    ''' <summary>
    ''' Runs when the back-office ID changes, so codes loaded for one ID can't be saved under
    ''' another without a fresh View.
    ''' </summary>
    Private Sub ClearCPCodeList() Handles ctlBackOfficeId.BackOfficeIdChanged
        If lstCPCode.Items.Count > 0 Then
            lstCPCode.Items.Clear()
        End If
        If lstSelCPCode.Items.Count > 0 Then
            lstSelCPCode.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Clears all previous results first, then needs both combos past index 0 and a passing
    ''' ValidateInputValues before it asks the server.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim intCPCodesCnt As Integer
        Dim strServerResponse As String
        Try
            If lstCPCode.Items.Count > 0 Then
                lstCPCode.Items.Clear()
            End If
            If lstSelCPCode.Items.Count > 0 Then
                lstSelCPCode.Items.Clear()
            End If
            lblChangeDefaultCPCode.Text = NULL_STRING
            lblDefaultCPCode.Text = NULL_STRING
            cboSetDefault.Checked = False
            If cboExchange.SelectedIndex < 1 OrElse cboMarket.SelectedIndex < 1 Then
                MyMessage.Show(CPCODE_EM_MISSING, NULL_STRING, Me.Text, CustomDialogIcons.INFORMATION_ICON)
            ElseIf ValidateInputValues() Then
                Try
                    ' Only slots 0 to 2 are filled here: exchange ID, market ID and back-office
                    ' ID.
                    ReDim Preserve larrParameterName(4)
                    ReDim Preserve larrParameterValue(4)
                    larrParameterName(0) = Constants.General.f_ExchangeId
                    larrParameterName(1) = Constants.General.f_MarketId
                    larrParameterName(2) = Constants.General.f_BackOfficeID
                    larrParameterValue(0) = mobjUtilityEMS.GetExchangeId(cboExchange.SelectedItem)
                    larrParameterValue(1) = mobjUtilityEMS.GetMarketId(cboMarket.SelectedItem)
                    larrParameterValue(2) = ctlBackOfficeId.SubUserBackOfficeId.Trim
                    mstrServerResponse = mobjGetDataForStocks.GetDataFromServer(Constants.General.SERVLET_VIEW_CPCODE, larrParameterName, larrParameterValue, False, Nothing)
                Catch ex As Exception
                    ' A failed request shows its error and leaves the lists empty.
                    MyMessage.Show(ex.Message, NULL_STRING, mFrmParentForm.Text, CustomDialogIcons.ERROR_ICON)
                    Exit Sub
                End Try
                strServerResponse = mstrServerResponse
                ' The reply is split on "~". Part 0 carries the status, part 1 the available
                ' codes, and the optional part 2 the codes already assigned to this back-office
                ' ID.
                marrData = mstrServerResponse.Split("~"c)
                '-- now check the management info in the serv
                'er response
                If marrData(0).Substring(0, 1) <> Constants.General.SUCCESS_FLAG Then
                    marrRecord = marrData(0).Split("|"c)
                    MyMessage.Show(marrRecord(1).ToString, NULL_STRING, Me.Text, CustomDialogIcons.ERROR_ICON)
                Else
                    ' Each "|" record in part 1 is a "^"-separated code and description, displayed
                    ' as code & DOUBLE_HIPEN & description.
                    lstDataList = marrData(1).Split("|"c)
                    If lstDataList.Length > 0 Then
                        For Each strEach As String In lstDataList
                            Dim arrSubRecord() As String = strEach.Split("^"c)
                            ' When txtCpCode has text, only codes starting with its upper-cased
                            ' value are listed. The comparison is case-sensitive, so filter "ab"
                            ' lists "AB1" but not "ab1".
                            If Not txtCpCode.Text = NULL_STRING Then
                                If arrSubRecord(0).StartsWith(txtCpCode.Text.ToUpper) Then
                                    strEach = arrSubRecord(0) & DOUBLE_HIPEN & arrSubRecord(1)
                                    lstCPCode.Items.Add(strEach)
                                End If
                            Else
                                strEach = arrSubRecord(0) & DOUBLE_HIPEN & arrSubRecord(1)
                                lstCPCode.Items.Add(strEach)
                            End If
                        Next
                    End If
                    If marrData.Length > 2 Then
                        lstDataList = marrData(2).Split("|"c)
                        ' Assigned codes use the same layout plus a third field; a value equal to
                        ' DEFAULT_CPCODE marks that code as the default.
                        For Each strEach As String In lstDataList
                            Dim arrResponse() As String = strEach.Split("^"c)
                            strEach = arrResponse(0) & DOUBLE_HIPEN & arrResponse(1)
                            lstSelCPCode.Items.Add(strEach)
                            If Not arrResponse(2) Is Nothing Then
                                If Not arrResponse(2) = NULL_STRING AndAlso arrResponse(2) = DEFAULT_CPCODE Then
                                    lblDefaultCPCode.Text = strEach
                                    cboSetDefault.Checked = True
                                    ' Selecting the item raises lstSelCPCode_SelectedIndexChanged,
                                    ' which copies it into lblChangeDefaultCPCode. The next line
                                    ' clears that label again, so right after View the
                                    ' pending-change label is empty and only the stored default is
                                    ' shown.
                                    lstSelCPCode.SelectedItem = strEach
                                    lblChangeDefaultCPCode.Text = NULL_STRING
                                End If
                            End If
                        Next
                    End If
                    ' Takes a snapshot of the selected list as loaded from the server.
                    ReDim Preserve listSelectedCPCodes(lstSelCPCode.Items.Count)
                    For intCPCodesCnt = 0 To lstSelCPCode.Items.Count - 1
                        listSelectedCPCodes(intCPCodesCnt) = lstSelCPCode.Items.Item(intCPCodesCnt)
                    Next
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets only the stored login ID. Load copies it into the back-office control, so a call made
    ''' after Load won't change the text shown.
    ''' </summary>
    Public Sub SetBackOfficeID(ByVal strUserID As String)
        Try
            strUSLoginID = strUserID
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Visits lstCPCode in display order and copies every selected item that is not yet in
    ''' lstSelCPCode, so duplicates are skipped. Each copied entry is also appended to
    ''' strAddedRecord.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            If lstCPCode.SelectedIndex > -1 Then
                Dim cnt As Integer
                For cnt = 0 To lstCPCode.Items.Count - 1
                    Dim strvalue As Object
                    strvalue = lstCPCode.Items.Item(cnt)
                    If lstCPCode.SelectedItems.Contains(strvalue) Then
                        If Not lstSelCPCode.Items.Contains(strvalue.ToString) Then
                            lstSelCPCode.Items.Add(strvalue.ToString)
                            strAddedRecord = strAddedRecord & strvalue.ToString & RECORD_SEPARATOR
                        End If
                    End If
                Next
                lstSelCPCode.Refresh()
            Else
                MyMessage.Show(SELECT_CPCODE, NULL_STRING, mFrmParentForm.Text, CustomDialogIcons.INFORMATION_ICON)
                lstCPCode.Focus()
            End If

        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            If lstSelCPCode.SelectedIndex > -1 Then
                Dim cnt As Integer
                ' The loop runs backwards so removing an item doesn't shift the indices still to
                ' be visited.
                For cnt = lstSelCPCode.Items.Count - 1 To 0 Step -1
                    Dim strvalue As Object
                    strvalue = lstSelCPCode.Items.Item(cnt)
                    ' Meeting an item equal to EMPTY_CPCODE_DEFINITION stops the whole loop,
                    ' whether or not that item is selected. With [A, E, B], where E is that item
                    ' and A and B are selected, B is removed, the message is shown, and A stays.
                    If Not strvalue.ToString = EMPTY_CPCODE_DEFINITION Then
                        If lstSelCPCode.SelectedItems.Contains(strvalue) Then
                            lstSelCPCode.Items.Remove(strvalue.ToString)
                            strRemovedRecord = strRemovedRecord & strvalue.ToString & RECORD_SEPARATOR
                        End If
                    Else
                        MyMessage.Show(STRING_CPTYPE_NOTREMOVE, NULL_STRING, mFrmParentForm.Text, CustomDialogIcons.INFORMATION_ICON)
                        Exit Sub
                    End If
                Next
                lstSelCPCode.Refresh()
            Else
                MyMessage.Show(SELECT_CPCODE, NULL_STRING, mFrmParentForm.Text, CustomDialogIcons.INFORMATION_ICON)
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns an empty string when the pair is accepted, and INVALID_EXCHANGE_MARKET otherwise. If
    ''' either side is "ALL" or empty, the pair is accepted without a lookup.
    ''' </summary>
    Public Function ValidExangeMarketCombination(ByVal pstrExchange As String, ByVal pstrMarket As String) As String
        Try
            Dim strValue As String
            Dim marrExchangeMarket() As String = New String() {USD_NCDX, INR_NCDX, INR_MCDX, USD_CME, INR_MCX, INR_NSE, USD_NYMEX, USD_CBOT, USD_ICE, AUD_ASEX, _
                                                                                INR_NMCE, INR_MCXSX, USD_CDEA, AUD_ASXW, GBP_SBF}
            If (pstrExchange = "ALL" OrElse pstrExchange = NULL_STRING) AndAlso _
                    (pstrMarket = "ALL" OrElse pstrMarket = NULL_STRING) Then
                Return NULL_STRING
            ElseIf (pstrExchange <> "ALL" AndAlso pstrExchange <> NULL_STRING) AndAlso _
                    (pstrMarket = "ALL" OrElse pstrMarket = NULL_STRING) Then
                Return NULL_STRING
            ElseIf (pstrExchange = "ALL" OrElse pstrExchange = NULL_STRING) AndAlso _
                            (pstrMarket <> "ALL" AndAlso pstrMarket <> NULL_STRING) Then
                Return NULL_STRING
            ElseIf (pstrExchange <> "ALL" AndAlso pstrExchange <> NULL_STRING) AndAlso _
                            (pstrMarket <> "ALL" AndAlso pstrMarket <> NULL_STRING) Then
                ' Only when both sides are specific is the exchange ID concatenated with the
                ' market ID and looked up in the allowed list. Exchange ID "X" with market ID "Y"
                ' is looked up as "XY".
                strValue = mobjUtilityEMS.GetExchangeId(pstrExchange) & mobjUtilityEMS.GetMarketId(pstrMarket)
                For intCount As Integer = 0 To marrExchangeMarket.Length - 1
                    If marrExchangeMarket(intCount) = strValue Then
                        Return NULL_STRING
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
        ' Reached when no list entry matches, or after an exception is logged.
        Return INVALID_EXCHANGE_MARKET
    End Function

    ''' <summary>
    ''' Sends the full selected list, not the add and remove logs, so the server receives the
    ''' complete assignment for this back-office ID, exchange and market.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim intCounter As Integer = 0
            Dim strValue As String = NULL_STRING
            Dim strTempCpcodeValue As String = NULL_STRING
            If cboExchange.SelectedIndex < 1 OrElse cboMarket.SelectedIndex < 1 Then
                MyMessage.Show(CPCODE_EM_MISSING, NULL_STRING, Me.Text, CustomDialogIcons.INFORMATION_ICON)
                Exit Sub
            End If
            ' With an empty list and a known parent form, saving is refused. With no parent form
            ' set, an empty code string is sent instead.
            If lstSelCPCode.Items.Count = 0 Then
                If Not mFrmParentForm Is Nothing Then
                    MyMessage.Show(SELECT_CPCODE, NULL_STRING, mFrmParentForm.Text, CustomDialogIcons.INFORMATION_ICON)
                    lstCPCode.Focus()
                    Exit Sub
                Else
                    strTempCpcodeValue = NULL_STRING
                End If
            Else
                ' With the default box unchecked, both labels are cleared, so an empty default
                ' code is sent.
                If Not cboSetDefault.Checked Then
                    lblChangeDefaultCPCode.Text = NULL_STRING
                    lblDefaultCPCode.Text = NULL_STRING
                ElseIf cboSetDefault.Checked Then
                    ' With the box checked and no code chosen, answering Yes returns to let the
                    ' user pick one. Answering No saves with an empty default, because the line
                    ' that copies the change label into the default label then copies an empty
                    ' string.
                    If lblDefaultCPCode.Text.Trim = NULL_STRING AndAlso lblChangeDefaultCPCode.Text.Trim = NULL_STRING Then
                        If MyMessage.Show(SELECT_DEFAULTCPCODE, STR_CONFIRMATION, NULL_STRING, CustomDialogButtons.YES_NO, CustomDialogIcons.INFORMATION_ICON) = CustomDialogResults.YES Then
                            cboSetDefault.Focus()
                            Exit Sub
                        End If
                    End If
                    ' When both a stored default and a pending change exist, both must still be in
                    ' the selected list; a Remove since View can make this check fail.
                    If Not lblDefaultCPCode.Text.Trim = NULL_STRING AndAlso Not lblChangeDefaultCPCode.Text.Trim = NULL_STRING Then
                        If Not lstSelCPCode.Items.Contains(lblDefaultCPCode.Text.Trim) OrElse Not lstSelCPCode.Items.Contains(lblChangeDefaultCPCode.Text.Trim) Then
                            MyMessage.Show(CPCODE_DOESNOT_EXISTS, NULL_STRING, NULL_STRING, CustomDialogIcons.INFORMATION_ICON)
                            lstCPCode.Focus()
                            Exit Sub
                        End If
                    End If
                    ' Declining the overwrite reverts the pending label to the stored default and
                    ' continues, so the save still runs, with the old default.
                    If Not lblDefaultCPCode.Text.Trim = NULL_STRING AndAlso Not lblDefaultCPCode.Text.Trim = lblChangeDefaultCPCode.Text.Trim Then
                        If MyMessage.Show("Are you sure you want to overwrite " + lblDefaultCPCode.Text.Trim + " with " + lblChangeDefaultCPCode.Text.Trim, STR_CONFIRMATION, NULL_STRING, CustomDialogButtons.YES_NO, CustomDialogIcons.INFORMATION_ICON) = CustomDialogResults.YES Then
                            lblDefaultCPCode.Text = lblChangeDefaultCPCode.Text.Trim
                        Else
                            lblChangeDefaultCPCode.Text = lblDefaultCPCode.Text.Trim
                            cboSetDefault.Focus()
                        End If
                    Else
                        ' Answering No here returns without saving, and Yes continues to the save.
                        If MyMessage.Show("Are you sure you want to set " + lblChangeDefaultCPCode.Text.Trim, STR_CONFIRMATION, NULL_STRING, CustomDialogButtons.YES_NO, CustomDialogIcons.INFORMATION_ICON) = CustomDialogResults.NO Then
                            cboSetDefault.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                ' Builds the code string from the text before the separator in each item, joined
                ' by RECORD_SEPARATOR with no trailing separator. Items "A" & DOUBLE_HIPEN &
                ' "Alpha" and "B" & DOUBLE_HIPEN & "Beta" give "A" & RECORD_SEPARATOR & "B".
                For intItemCnt As Integer = 0 To lstSelCPCode.Items.Count - 1
                    intCounter += 1
                    If intCounter < lstSelCPCode.Items.Count Then
                        strTempCpcodeValue = strTempCpcodeValue + lstSelCPCode.Items.Item(intItemCnt).Split(DOUBLE_HIPEN)(0) + RECORD_SEPARATOR
                    Else
                        strTempCpcodeValue = strTempCpcodeValue + lstSelCPCode.Items.Item(intItemCnt).Split(DOUBLE_HIPEN)(0)
                    End If
                Next
            End If
            ' Slots 0 to 4 are filled: exchange ID, market ID, back-office ID, the joined codes
            ' and the default code.
            ReDim Preserve larrParameterName(6)
            ReDim Preserve larrParameterValue(6)
            larrParameterName(0) = Constants.General.f_ExchangeId
            larrParameterName(1) = Constants.General.f_MarketId
            larrParameterName(2) = Constants.General.f_BackOfficeID
            larrParameterName(3) = Constants.General.f_CPCode
            larrParameterValue(0) = mobjUtilityEMS.GetExchangeId(cboExchange.SelectedItem)
            larrParameterValue(1) = mobjUtilityEMS.GetMarketId(cboMarket.SelectedItem)
            larrParameterValue(2) = ctlBackOfficeId.SubUserBackOfficeId.Trim
            larrParameterValue(3) = strTempCpcodeValue
            If cboSetDefault.Checked Then
                ' The default parameter is always named in slot 4; only its value depends on the
                ' check box.
                larrParameterName(4) = f_DefaultCpCode
                Dim strCpcodeValue As String = NULL_STRING
                If lblDefaultCPCode.Text.Trim = NULL_STRING Then
                    lblDefaultCPCode.Text = lblChangeDefaultCPCode.Text.Trim
                End If
                strCpcodeValue = lblDefaultCPCode.Text.Trim
                ' Sends only the text before the first "-" in the default label's value.
                If lblDefaultCPCode.Text.Trim.Contains(DOUBLE_HIPEN) Then
                    strCpcodeValue = lblDefaultCPCode.Text.Trim.Split("-"c)(0)
                End If
                larrParameterValue(4) = strCpcodeValue
            Else
                larrParameterName(4) = f_DefaultCpCode
                larrParameterValue(4) = NULL_STRING
            End If
            mstrServerResponse = mobjGetDataForStocks.GetDataFromServer(Constants.General.SERVLET_SAVE_CPCODE, larrParameterName, larrParameterValue, False, Nothing)
            ' The save reply is split on "|". Unlike View, the whole first part must equal
            ' SUCCESS_FLAG, and the second part is the message shown either way.
            marrData = mstrServerResponse.Split("|"c)
            If Not marrData(0) = Constants.General.SUCCESS_FLAG Then
                MyMessage.Show(marrData(1).ToString, NULL_STRING, Parent.Text, CustomDialogIcons.ERROR_ICON)
                btnSave.Focus()
                Exit Sub
            Else
                MyMessage.Show(marrData(1).ToString, NULL_STRING, Parent.Text, CustomDialogIcons.INFORMATION_ICON)
                btnSave.Focus()
                Dim strData As String = NULL_STRING
                Dim strListArray() As String
                Dim strValueArray() As String
                ReDim strListArray(3)
                ReDim strValueArray(3)
                ' On success, the CP master is downloaded again with LIST_BOX_TYPES = 0 and
                ' CPCODES = 1; only two of the four slots are used.
                strListArray(0) = LIST_BOX_TYPES
                strListArray(1) = CPCODES
                strValueArray(0) = CStr(0)
                strValueArray(1) = CStr(1)
                strData = mobjGetDataForStocks.GetDataFromServer(Constants.UserConstants.SERVLET_DWD_CP_MASTER, strListArray, strValueArray, False, Nothing)
                Dim marrTypeCodeSubCode As String()
                marrTypeCodeSubCode = strData.Split("~"c)
                ' UtilityEMS.dtInternalCPCodes is replaced by a fresh five-column table, so any
                ' code that reads it through UtilityEMS sees the new set.
                mobjUtilityEMS.dtInternalCPCodes = New DataTable
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add(f_CPDescription)
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add(f_CPCode)
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add(f_ExchangeId)
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add(f_MarketID)
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add(f_ReservedByte)
                ' Element 0 of the "~" split is skipped. Each later element is read as five
                ' "|"-separated fields in column order: description, code, exchange ID, market ID
                ' and reserved byte.
                For intPos As Integer = 1 To marrTypeCodeSubCode.Length - 1
                    Dim dtrtemp As DataRow
                    dtrtemp = mobjUtilityEMS.dtInternalCPCodes.NewRow()
                    dtrtemp(f_CPDescription) = marrTypeCodeSubCode(intPos).Split("|"c)(0)
                    dtrtemp(f_CPCode) = marrTypeCodeSubCode(intPos).Split("|"c)(1)
                    dtrtemp(f_ExchangeId) = marrTypeCodeSubCode(intPos).Split("|"c)(2)
                    dtrtemp(f_MarketID) = marrTypeCodeSubCode(intPos).Split("|"c)(3)
                    dtrtemp(f_ReservedByte) = marrTypeCodeSubCode(intPos).Split("|"c)(4)
                    mobjUtilityEMS.dtInternalCPCodes.Rows.Add(dtrtemp)
                Next
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
    'to assign lstselcpcode.selecteditem to label
    Private Sub lstSelCPCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelCPCode.SelectedIndexChanged
        ' Copies the selected assigned code into lblChangeDefaultCPCode, which Save treats as the
        ' candidate new default.
        If Not lstSelCPCode.SelectedItem Is Nothing Then
            If Not lstSelCPCode.SelectedItem.ToString = NULL_STRING Then
                Me.lblChangeDefaultCPCode.Text = lstSelCPCode.SelectedItem.ToString
            End If
        End If
    End Sub
    'to put data from lstcpcode to lstselcpcode
    Private Sub btnAddINST_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddINST.Click
        ' Copies at most one entry per click: the first item in lstCPCode that contains
        ' DOUBLE_HIPEN and isn't yet selected. Selection in lstCPCode is ignored.
        Try
            Dim cnt As Integer
            For cnt = 0 To lstCPCode.Items.Count - 1
                If lstCPCode.Items.Item(cnt).ToString.Contains(DOUBLE_HIPEN) Then
                    If Not lstSelCPCode.Items.Contains(lstCPCode.Items.Item(cnt).ToString) Then
                        lstSelCPCode.Items.Add(lstCPCode.Items.Item(cnt).ToString)
                        strAddedRecord = strAddedRecord & lstCPCode.Items.Item(cnt).ToString & RECORD_SEPARATOR
                        lstSelCPCode.Refresh()
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog(CLASS_NAME + ex.Message)
        End Try
    End Sub
End Class

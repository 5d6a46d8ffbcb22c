' Edits a single contract margin record that belongs either to one user or to one profile, and
' saves it through a server call. CheckMode is the entry point. In edit mode it loads the record
' by Id into a RecordHelper and copies its fields onto the controls. In add mode it builds an
' empty record from the control names. On save, btnSave_Click checks the form, copies the controls
' back into that record with CollectInformation, and sends it to the add or edit servlet. Each
' record field is matched to a control by the control's name minus its three-character prefix. The
' margin-type combos set the Tag of their value boxes, and those Tags decide how values are scaled
' and checked.
#Region "Imports"

Imports System.Globalization
Imports GUI
Imports GUI.Constants
Imports Constants
Imports Constants.General
Imports Constants.ERROR_CODES
Imports Constants.UserTypeNames
Imports Constants.LabelNames
Imports Infrastructure
Imports Search
Imports DataForStocks
#End Region

Public Class ContractMargin
    Inherits cmpUserControl

#Region "Variable Declarations..."
    ''' <summary>
    ''' Data-access instance taken from GetDataForStocks.GetInstance in the Load handler. All server
    ''' reads and writes go through it, so CheckMode and btnSave_Click need Load to have run first.
    ''' </summary>
    Private LoginDateTemp As DataForStocks.GetDataForStocks

    ''' <summary>
    ''' Form that hosts this control. Save, cancel and the search handlers close it, hide it or show
    ''' it again. Its Text is the caption for most message boxes.
    ''' </summary>
    Private mFrmParent As Form
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Shared by every instance of the control and reassigned from UtilityScript.GetInstance on
    ''' each Load. It supplies expiry dates, instrument names and expiry conversions.
    ''' </summary>
    Public Shared mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Private mBoolIsMdiChild As Boolean
    Private mobjCallingForm As Form
    Private mobjListContractMargin As ListContractMargin

    Private mstrProfileId As String
    Private mstrProfileName As String
    Private strToken As String

    ''' <summary>
    ''' Set to True only while DisplayCodeNames sets the market and segment combos. The
    ''' market-change handler then keeps the loaded symbol instead of clearing it.
    ''' </summary>
    Private mblnNewLogin As Boolean
    Private mblnVisibility As Boolean = True
    ''' <summary>
    ''' Starts at -1 so that the first change of the user/profile level combo is always handled.
    ''' Later it lets a repeated selection of the same index be ignored.
    ''' </summary>
    Private mintPreviousSelectedIndex As Integer = -1
    Private mblnIsAcceptButtonAllowed As Boolean = True
    Private mblnIsCancelButtonAllowed As Boolean = True

    Private mfrmMySearchContracts As Search.frmSearchContracts
    ''' <summary>
    ''' Either ADD_MODE or the Id of the record being edited. CheckMode and btnSave_Click both
    ''' branch on it to pick the pre-edit, add or edit servlet.
    ''' </summary>
    Private mlngId As Long = -1

    ''' <summary>
    ''' One-record table holding a column-name row and a data row (ROW_DATA_START). CheckMode
    ''' creates it, and CollectInformation and DisplayCodeNames read and write it by field name, so
    ''' neither may run before CheckMode.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    '' for user Search management
    Private mfrmMyUserSearch As Search.frmUserSearch
    Private mfrmMyProfileSearch As Search.frmProfileSearch
    ''' <summary>
    ''' Raised while a search result is copied into the user or profile boxes. The TextChanged
    ''' handlers then do not clear the paired login/back-office boxes.
    ''' </summary>
    Private mblnBOIDSearched As Boolean
    ''' <summary>
    ''' Raised for the whole of CheckMode. Clearing and pre-filling the user boxes then does not
    ''' trigger the TextChanged handlers that blank their partner box.
    ''' </summary>
    Private blnBlocker As Boolean

#End Region

#Region "Initialisation"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Must follow InitializeComponent, because it sets styles, Tags and handlers on the
        ' designer-created controls.
        InitializeUserControl()

    End Sub
#End Region

    ''' <summary>
    ''' Exposes the save button so a host form can use it as its accept button.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            Return Me.btnSave
        End Get
    End Property

#Region "Properties..."

    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mFrmParent = Value
        End Set
    End Property

    Public Property [IsMdiChild]() As Boolean
        Get
            Return mBoolIsMdiChild
        End Get
        Set(ByVal Value As Boolean)
            mBoolIsMdiChild = Value
        End Set
    End Property
    Public Property [CallingForm]() As Object
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal Value As Object)
            mobjCallingForm = Value
        End Set
    End Property
    Public Property [ListContractMargin]() As ListContractMargin
        Get
            Return mobjListContractMargin
        End Get
        Set(ByVal Value As ListContractMargin)
            mobjListContractMargin = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting a non-null profile Id switches the control to add mode and reloads it, but only when
    ''' a list is attached and its ShowContractMargin is True. ListContractMargin must therefore be
    ''' assigned before ProfileId for this to take effect.
    ''' </summary>
    Public Property [ProfileId]() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value

            If Not mstrProfileId Is Nothing Then
                If Not (mobjListContractMargin Is Nothing) Then
                    If mobjListContractMargin.ShowContractMargin = True Then
                        mlngId = ADD_MODE
                        CheckMode()
                    End If
                End If
            End If
        End Set
    End Property

    Public Property [ProfileName]() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Read on Load to show or hide the profile panel, and by CheckMode in add mode. When it is
    ''' False the level combo is locked to the user item.
    ''' </summary>
    Public Property [ProfileVisible]() As Boolean
        Get
            Return mblnVisibility
        End Get
        Set(ByVal Value As Boolean)
            mblnVisibility = Value
        End Set
    End Property

    Public Property [UseAcceptButton]() As Boolean
        Get
            Return mblnIsAcceptButtonAllowed
        End Get
        Set(ByVal Value As Boolean)
            mblnIsAcceptButtonAllowed = Value
        End Set
    End Property

    Public Property [UseCancelButton]() As Boolean
        Get
            Return mblnIsCancelButtonAllowed
        End Get
        Set(ByVal Value As Boolean)
            mblnIsCancelButtonAllowed = Value
        End Set
    End Property

#End Region

    Private Sub InitializeUserControl()
        ' Drop-down-list style stops free typing, so these combos only hold values from their
        ' lists, which the Id lookups in CollectInformation rely on.
        Me.cboCMEXID.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCMSegmentId.DropDownStyle = ComboBoxStyle.DropDownList

        Me.cboCMMarginType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCMSpecialMarginType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCMLienMarginType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCMFIELD3.DropDownStyle = ComboBoxStyle.DropDownList

        ' Tags drive the rest of the form: AMOUNT_TAG and AMOUNT_OPTIONAL_TAG boxes are scaled by
        ' AMOUNT_FACTOR when saved and loaded, and CheckAmountFields checks them. The margin-type
        ' handlers later replace the Tags of the four value boxes.
        CType(Me.txtCMValue, TextBox).Tag = AMOUNT_TAG
        CType(Me.txtCMSpecialValue, TextBox).Tag = AMOUNT_TAG
        CType(Me.txtCMLienValue, TextBox).Tag = AMOUNT_TAG
        CType(Me.txtCMStrikePrice, TextBox).Tag = AMOUNT_OPTIONAL_TAG
        CType(Me.txtCMFIELD1, TextBox).Tag = AMOUNT_TAG

        ' The group box always carries NA_VAL rather than an empty string. EmptyControls and
        ' btnSave_Click restore it after every clear.
        CType(Me.txtCMGroup, TextBox).Text = NA_VAL

        ' Search forms are created once and reused. The find buttons recreate them only after they
        ' have been disposed.
        Me.mfrmMyUserSearch = New Search.frmUserSearch
        Me.mfrmMyProfileSearch = New Search.frmProfileSearch

        AddHandler Me.mfrmMyUserSearch.SelectionFinished, AddressOf UserSearchFinished
        AddHandler Me.mfrmMyProfileSearch.SelectionFinished, AddressOf ProfileSearchFinished

        ' Fills the level combo with exactly two items, MARGIN_TYPE_USER first and
        ' MARGIN_TYPE_PERCENTAGE second. Index 0 therefore means the user level wherever
        ' SelectedIndex is tested.
        SetIdToString(Me.cboUserProfilelevel)

    End Sub

    ''' <summary>
    ''' Resets only the three boxes that must not carry over into a new record: SGId, CNID and group
    ''' (back to NA_VAL).
    ''' </summary>
    Private Sub EmptyControls()
        CType(Me.txtCMSGId, TextBox).Text = EMPTY_STRING
        CType(Me.txtCMCNID, TextBox).Text = EMPTY_STRING
        CType(Me.txtCMGroup, TextBox).Text = NA_VAL
    End Sub

    Public Property [Id]() As Integer
        Get
            Return mlngId
        End Get
        Set(ByVal value As Integer)
            mlngId = value
        End Set
    End Property

    ''' <summary>
    ''' Clears controls by comparing the full type-name string of each one. Subclasses whose type
    ''' name differs from these constants are left untouched. Group boxes and panels are walked
    ''' recursively, so nested inputs are cleared too. The contract selector's five fields are reset
    ''' after the loop, because it is not one of the handled types.
    ''' </summary>
    Private Sub EmptyItems(ByRef mControls As Control.ControlCollection)
        Dim mobjControl As Control

        For Each mobjControl In mControls
            If mobjControl.GetType.ToString = TYPE_TEXT_BOX Then _
                CType(mobjControl, TextBox).Text = EMPTY_STRING

            If mobjControl.GetType.ToString = TYPE_AUTOCOMPLETE_TEXT_BOX Then _
                CType(mobjControl, AutoCompleteTextBox).Text = EMPTY_STRING

            If mobjControl.GetType.ToString = TYPE_LIST_BOX Then _
                CType(mobjControl, ListBox).ClearSelected()

            If mobjControl.GetType.ToString = TYPE_CHECK_BOX Then _
                CType(mobjControl, CheckBox).Checked = False

            If mobjControl.GetType.ToString = TYPE_COMBO_BOX Then _
                CType(mobjControl, ComboBox).SelectedIndex = -1

            If mobjControl.GetType.ToString = TYPE_GROUP_BOX Then _
                EmptyItems(mobjControl.Controls)

            If mobjControl.GetType.ToString = TYPE_PANEL Then _
                EmptyItems(mobjControl.Controls)
        Next
        Me.ctlContractSelector.InstrumentName = EMPTY_STRING
        Me.ctlContractSelector.Symbol = EMPTY_STRING
        Me.ctlContractSelector.ExpiryDate = EMPTY_STRING
        Me.ctlContractSelector.DisplayStrikePrice = EMPTY_STRING
        Me.ctlContractSelector.OptionType = EMPTY_STRING
    End Sub

    ''' <summary>
    ''' Copies control values into the data row of mobjRecordHelper. Each control's name without its
    ''' first three characters is used as the column name, so txtCMValue writes column CMValue. The
    ''' column must already exist in the record, which CheckMode guarantees by building the record
    ''' either from the server or from ConstructQueryString.
    ''' </summary>
    Private Sub CollectInformation()
        Dim mstrExpiryDate As String = EMPTY_STRING
        Dim mobjControl As Control

        For Each mobjControl In Me.Controls
            If mobjControl.GetType.ToString = TYPE_TEXT_BOX Then

                ' Amount- and percentage-tagged text is multiplied by AMOUNT_FACTOR through
                ' implicit numeric conversion, so non-numeric text here throws. CheckAmountFields
                ' in btnSave_Click runs before this to catch that for amount tags.
                If CType(mobjControl, TextBox).Tag = AMOUNT_TAG Or CType(mobjControl, TextBox).Tag = AMOUNT_OPTIONAL_TAG Then
                    If CType(mobjControl, TextBox).Text.Trim.Length > 0 Then
                        mstrExpiryDate = (CType(mobjControl, TextBox).Text.Trim * AMOUNT_FACTOR)
                    Else
                        mstrExpiryDate = EMPTY_STRING
                    End If
                ElseIf CType(mobjControl, TextBox).Tag = PERCENTAGE_TAG Then
                    If CType(mobjControl, TextBox).Text.Trim.Length > 0 Then
                        mstrExpiryDate = (CType(mobjControl, TextBox).Text.Trim * AMOUNT_FACTOR)
                    Else
                        mstrExpiryDate = EMPTY_STRING
                    End If
                ElseIf CType(mobjControl, TextBox).Tag = EMPTY_STRING Then
                    mstrExpiryDate = CType(mobjControl, TextBox).Text.Trim
                End If

                Me.mobjRecordHelper.setFieldByName(ROW_DATA_START, mobjControl.Name.ToString.Substring(3), mstrExpiryDate)
            End If


            ' Combos store an Id rather than their display text. Segment, exchange and market are
            ' looked up through UtilityEMS, and the margin-type combos through
            ' CommonUtilities.GetIdFromString.
            If mobjControl.GetType.ToString = TYPE_COMBO_BOX Then
                If mobjControl.Name.ToString = Me.cboCMSegmentId.Name.ToString() Then
                    mstrExpiryDate = mobjUtilityEMS.GetSegmentId(Me.cboCMSegmentId)
                End If
                If mobjControl.Name.ToString = Me.cboCMEXID.Name.ToString() Then
                    mstrExpiryDate = mobjUtilityEMS.GetExchangeId(Me.cboCMEXID)
                End If
                If mobjControl.Name.ToString = Me.cboCMMarketId.Name.ToString() Then
                    mstrExpiryDate = mobjUtilityEMS.GetMarketId(Me.cboCMMarketId)
                End If
                If mobjControl.Name.ToString = Me.cboCMMarginType.Name.ToString() _
                    Or mobjControl.Name.ToString() = Me.cboCMSpecialMarginType.Name.ToString() _
                Or mobjControl.Name.ToString() = Me.cboCMLienMarginType.Name.ToString() _
                Or mobjControl.Name.ToString() = Me.cboCMFIELD3.Name.ToString() Then
                    mstrExpiryDate = CommonUtilities.GetIdFromString(CType(mobjControl, cmpCombobox))
                End If


                ' Any Id of zero or below is saved as an empty string, so a combo with no real
                ' choice leaves its column blank. For example, an Id of "-1" or "0" is stored as
                ' empty.
                If mstrExpiryDate.Trim.Length > 0 Then
                    If CType(mstrExpiryDate.Trim, Double) <= 0 Then mstrExpiryDate = EMPTY_STRING
                End If
                Me.mobjRecordHelper.setFieldByName(ROW_DATA_START, mobjControl.Name.ToString.Substring(3), mstrExpiryDate)
            End If


            ' Panel children are written in the same way, but percentage tags are not scaled here,
            ' only amount tags. Auto-complete boxes are stored with their untrimmed text.
            If mobjControl.GetType.ToString = TYPE_PANEL Then
                For Each ctrl As Control In mobjControl.Controls

                    If ctrl.GetType.ToString = TYPE_TEXT_BOX Then
                        If CType(ctrl.Tag, String) = AMOUNT_TAG Or CType(ctrl.Tag, String) = AMOUNT_OPTIONAL_TAG Then
                            If CType(ctrl, TextBox).Text.Trim.Length > 0 Then
                                Me.mobjRecordHelper.setFieldByName(ROW_DATA_START, ctrl.Name.ToString.Substring(3), CType(ctrl, TextBox).Text.Trim * AMOUNT_FACTOR)
                            Else
                                Me.mobjRecordHelper.setFieldByName(ROW_DATA_START, ctrl.Name.ToString.Substring(3), ctrl.Text.Trim)
                            End If
                        Else
                            Me.mobjRecordHelper.setFieldByName(ROW_DATA_START, ctrl.Name.ToString.Substring(3), ctrl.Text.Trim)
                        End If

                    ElseIf ctrl.GetType.ToString() = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        Me.mobjRecordHelper.setFieldByName(ROW_DATA_START, ctrl.Name.ToString.Substring(3), ctrl.Text)
                    End If
                Next
            End If

            If mobjControl.GetType.ToString = TYPE_LIST_BOX Then
                If mobjControl.Name.ToString = Me.lbxCMOrderType.Name.ToString() Then
                    ' The order-type list box is saved as its selected entries joined by
                    ' CommonUtilities.GetSelectedFields.
                    Me.mobjRecordHelper.setFieldByName(ROW_DATA_START, mobjControl.Name.ToString.Substring(3), CommonUtilities.GetSelectedFields(Me.lbxCMOrderType))
                End If
            End If

            ' A hidden date picker saves an empty value so that an unused date is not sent as the
            ' picker's default date.
            If mobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                If CType(mobjControl, DateTimePicker).Visible = True Then
                    Me.mobjRecordHelper.setFieldByName(ROW_DATA_START, mobjControl.Name.ToString.Substring(3), CStr(CType(mobjControl, DateTimePicker).Value))
                Else
                    Me.mobjRecordHelper.setFieldByName(ROW_DATA_START, mobjControl.Name.ToString.Substring(3), EMPTY_STRING)
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Moves the contract description from the loaded hidden text boxes into the contract selector.
    ''' It must run after DisplayCodeNames, which sets the exchange and market combos and fills
    ''' those boxes from the record.
    ''' </summary>
    Private Sub DisplayInformation()
        Dim mstrMarket As String
        Dim mstrExchange As String
        mstrMarket = Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, ContractMarginBean.f_Market)
        mstrExchange = Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, ContractMarginBean.f_ExId)
        Me.ctlContractSelector.SetExchangeMarket(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text), Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text), EMPTY_STRING)
        Me.ctlContractSelector.InstrumentName = Me.txtCMInstrumentName.Text
        ' For every market except equity, the symbol belongs to the selector rather than the
        ' symbol box. The box is emptied so that the same symbol is not shown twice.
        If (mstrMarket.ToUpper.Trim <> MKT_EQUITY_VALUE) Then
            Me.ctlContractSelector.Symbol = Me.txtCMSymbol.Text
            CType(Me.txtCMSymbol, TextBox).Text = EMPTY_STRING
        End If
        ' The stored expiry is numeric, so the selector's list of expiry dates for the exchange is
        ' loaded first. The number is then converted to its display string through
        ' GetStringExpiryDate. btnSave_Click does the reverse with GetLongExpiryDateForScript.
        Me.ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mstrExchange, EMPTY_STRING)
        If Me.txtCMExpiryDate.Text.Trim.Length > 0 Then
            Me.ctlContractSelector.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(mstrExchange, _
            CType(Me.txtCMExpiryDate.Text, Long), Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text()))
        Else
            Me.ctlContractSelector.ExpiryDate = EMPTY_STRING
        End If
        Me.ctlContractSelector.DisplayStrikePrice = Me.txtCMStrikePrice.Text
        Me.ctlContractSelector.OptionType = Me.txtCMOptionType.Text
    End Sub

    ''' <summary>
    ''' Loads the data row of mobjRecordHelper back into the controls by the same name-minus-prefix
    ''' rule that CollectInformation uses. Amount- and percentage-tagged values are divided by
    ''' AMOUNT_FACTOR, so a saved value round-trips to the text that was typed.
    ''' </summary>
    Private Sub DisplayCodeNames()
        Dim mstrFieldValue As String
        Dim mstrIteratorValue As String
        Dim mstrExchange As String
        Dim mstrMarket As String
        Dim mstrSegment As String
        Dim mobjControl As Control

        mstrExchange = EMPTY_STRING
        mstrMarket = EMPTY_STRING
        mstrSegment = EMPTY_STRING

        For Each mobjControl In Me.Controls
            If mobjControl.GetType.ToString = TYPE_COMBO_BOX Then
                mstrIteratorValue = CStr(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, mobjControl.Name.Substring(3)))
                If mobjControl.Name.ToString() = Me.cboCMSegmentId.Name.ToString() Then
                    mstrSegment = mstrIteratorValue
                End If
                If mobjControl.Name.ToString() = Me.cboCMEXID.Name.ToString() Then
                    mstrExchange = mstrIteratorValue
                End If
                If mobjControl.Name.ToString() = Me.cboCMMarketId.Name.ToString() Then
                    mstrMarket = mstrIteratorValue
                End If

                If mobjControl.Name.ToString() = Me.cboCMMarginType.Name.ToString() _
                Or mobjControl.Name.ToString() = Me.cboCMSpecialMarginType.Name.ToString() _
                Or mobjControl.Name.ToString() = Me.cboCMLienMarginType.Name.ToString() _
                Or mobjControl.Name.ToString() = Me.cboCMFIELD3.Name.ToString() Then
                    ' A blank stored FIELD3 margin type shows as MARGIN_TYPE_PERCENTAGE_VALUE
                    ' instead of staying empty.
                    If mobjControl.Name.ToString() = Me.cboCMFIELD3.Name.ToString() AndAlso mstrIteratorValue.Trim.Length = 0 Then
                        CommonUtilities.SetIdToString(CType(mobjControl, cmpCombobox), MARGIN_TYPE_PERCENTAGE_VALUE)
                    Else
                        CommonUtilities.SetIdToString(CType(mobjControl, cmpCombobox), mstrIteratorValue)
                    End If
                End If
            End If

        Next

        ' Exchange is set before market, and market before segment, because each combo's change
        ' handler depends on the one before it. mblnNewLogin is raised around the market change so
        ' the market handler keeps the symbol that was just loaded.
        Me.mobjUtilityEMS.SetExchangeId(Me.cboCMEXID, mstrExchange)
        Me.mblnNewLogin = True
        Me.mobjUtilityEMS.SetMarketId(Me.cboCMMarketId, mstrMarket)
        Me.mobjUtilityEMS.SetSegmentId(Me.cboCMSegmentId, mstrSegment)
        Me.mblnNewLogin = False

        For Each mobjControl In Me.Controls
            If mobjControl.GetType.ToString = TYPE_TEXT_BOX Then
                mstrIteratorValue = CStr(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, CType(mobjControl, TextBox).Name.Substring(3)))
                If CType(mobjControl, TextBox).Tag = AMOUNT_TAG Or CType(mobjControl, TextBox).Tag = AMOUNT_OPTIONAL_TAG Then
                    If mstrIteratorValue.Trim <> EMPTY_STRING Then
                        ' Blank stored amounts stay blank rather than becoming 0, so optional
                        ' values remain unset when edited.
                        CType(mobjControl, TextBox).Text = (CType(mstrIteratorValue, Double) / AMOUNT_FACTOR)
                    Else
                        CType(mobjControl, TextBox).Text = EMPTY_STRING
                    End If
                ElseIf CType(mobjControl, TextBox).Tag = PERCENTAGE_TAG Then
                    If mstrIteratorValue.Trim <> EMPTY_STRING Then
                        CType(mobjControl, TextBox).Text = (CType(mstrIteratorValue, Double) / AMOUNT_FACTOR)
                    Else
                        CType(mobjControl, TextBox).Text = EMPTY_STRING
                    End If
                Else
                    CType(mobjControl, TextBox).Text = mstrIteratorValue
                End If
            End If

            If (mobjControl.GetType.ToString = TYPE_PANEL) Then

                For Each ctrl As Control In mobjControl.Controls
                    If ctrl.GetType.ToString = TYPE_TEXT_BOX Then
                        mstrFieldValue = CStr(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, ctrl.Name.Substring(3)))
                        If ctrl.Tag = AMOUNT_TAG Or ctrl.Tag = AMOUNT_OPTIONAL_TAG Then
                            If mstrFieldValue.Trim <> EMPTY_STRING Then
                                ' Panel amounts are converted from the record value directly.
                                ' Blank ones are copied as they are.
                                ctrl.Text = (CType(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, ctrl.Name.Substring(3)), Double) / AMOUNT_FACTOR)
                            Else
                                ctrl.Text = CStr(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, ctrl.Name.Substring(3)))
                            End If
                        Else
                            ctrl.Text = CStr(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, ctrl.Name.Substring(3)))
                        End If

                    ElseIf ctrl.GetType.ToString() = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        ctrl.Text = CStr(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, ctrl.Name.Substring(3)))

                    End If

                Next

            End If

            If mobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                ' An empty stored date leaves the picker at its current value, because CDate on an
                ' empty string would throw.
                If CStr(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, mobjControl.Name.ToString.Substring(3))) <> EMPTY_STRING Then
                    CType(mobjControl, DateTimePicker).Value = CDate(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, mobjControl.Name.ToString.Substring(3)))

                End If
            End If


            If mobjControl.GetType.ToString = TYPE_LIST_BOX Then
                If mobjControl.Name.ToString = Me.lbxCMOrderType.Name.ToString() Then
                    CommonUtilities.SetSelectedFields(CStr(Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, mobjControl.Name.ToString.Substring(3))), _
                                            Me.lbxCMOrderType)

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds a record text with one column per input control and an empty value for each. It is
    ''' used only in add mode, so that CollectInformation has a column for every field. For example,
    ''' two text boxes txtCMValue and txtCMFIELD1 give keys "CMValue" + D + "CMFIELD1" + D and
    ''' values D + D, where D is FILE_COLUMN_DELIMITER.
    ''' </summary>
    Private Function ConstructQueryString() As String
        Dim mstrKeys As String = EMPTY_STRING
        Dim mstrValues As String = EMPTY_STRING
        Dim mobjControl As Control

        For Each mobjControl In Me.Controls
            If mobjControl.GetType.ToString = TYPE_TEXT_BOX Or mobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER _
            Or mobjControl.GetType.ToString = TYPE_GROUP_BOX Or mobjControl.GetType.ToString = TYPE_COMBO_BOX _
            Or mobjControl.GetType.ToString = TYPE_LIST_BOX Then
                mstrKeys = mstrKeys + mobjControl.Name.ToString().Substring(3) + FILE_COLUMN_DELIMITER
                mstrValues += FILE_COLUMN_DELIMITER
            End If

            ' Only text and auto-complete boxes inside a panel get columns, matching what
            ' CollectInformation and DisplayCodeNames read and write there.
            If mobjControl.GetType.ToString = TYPE_PANEL Then
                For Each ctrl As Control In mobjControl.Controls
                    If ctrl.GetType.ToString = TYPE_TEXT_BOX OrElse ctrl.GetType.ToString() = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        mstrKeys = mstrKeys + ctrl.Name.ToString().Substring(3) + FILE_COLUMN_DELIMITER
                        mstrValues += FILE_COLUMN_DELIMITER
                    End If
                Next
            End If
        Next
        ' The result has the shape SERVLET_PARAMETER, then keys, then SERVLET_QUERY_DELIMETER,
        ' then values, which is the shape RecordHelper parses for server replies.
        Return SERVLET_PARAMETER + mstrKeys + SERVLET_QUERY_DELIMETER + mstrValues
    End Function

    ''' <summary>
    ''' Returns True when no segment is chosen or the contract fits the segment. For futures,
    ''' options and commodity segments, any non-blank message from the selector's own
    ''' IsValidContract makes it invalid. For equity, symbol and series must be both filled or both
    ''' blank, so symbol "X" with an empty series fails.
    ''' </summary>
    Private Function IsValidContract() As Boolean
        If Me.cboCMSegmentId.Text <> EMPTY_STRING Then
            If Me.cboCMSegmentId.Text.ToString().ToUpper = SGT_FUTURES.ToUpper Or Me.cboCMSegmentId.Text.ToString().ToUpper = SGT_OPTIONS Or Me.cboCMSegmentId.Text.ToString().ToUpper = SGT_COMM_CASH Or Me.cboCMSegmentId.Text.ToString().ToUpper = SGT_COMM_FUTURES Or Me.cboCMSegmentId.Text.ToString().ToUpper = SGT_COMM_OPTIONS Then
                Dim mstrMsg As String
                mstrMsg = Me.ctlContractSelector.IsValidContract()
                If mstrMsg.Trim <> EMPTY_STRING Then
                    Return False
                End If
            ElseIf Me.cboCMSegmentId.Text.ToString().ToUpper = SGT_EQUITY.ToUpper Then
                If Not ((Me.txtCMSymbol.Text.Trim <> EMPTY_STRING And Me.txtCMSeries.Text.Trim <> EMPTY_STRING) Or _
                        (Me.txtCMSymbol.Text.Trim = EMPTY_STRING And Me.txtCMSeries.Text.Trim = EMPTY_STRING)) Then
                    Return False
                End If
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' A value box whose Tag is non-empty has a margin type chosen, so it may not be blank. Boxes
    ''' whose margin type cleared the Tag are skipped.
    ''' </summary>
    Private Function ValidateBlankFields() As Boolean
        If Me.txtCMValue.Tag <> EMPTY_STRING Then
            If CType(Me.txtCMValue, TextBox).Text.Trim = EMPTY_STRING Then
                Return False
            End If
        End If

        If Me.txtCMLienValue.Tag <> EMPTY_STRING Then
            If CType(Me.txtCMLienValue, TextBox).Text.Trim = EMPTY_STRING Then
                Return False
            End If
        End If

        If Me.txtCMSpecialValue.Tag <> EMPTY_STRING Then
            If CType(Me.txtCMSpecialValue, TextBox).Text.Trim = EMPTY_STRING Then
                Return False
            End If
        End If

        If Me.txtCMFIELD1.Tag <> EMPTY_STRING Then
            If CType(Me.txtCMFIELD1, TextBox).Text.Trim = EMPTY_STRING Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks only direct children of the control, not panel contents. The first failing box shows
    ''' the validator's message, gets focus and stops the save. AMOUNT_OPTIONAL_TAG differs from
    ''' AMOUNT_TAG only in the last ValidatePrice argument.
    ''' </summary>
    Private Function CheckAmountFields() As Boolean
        Dim mstrErrorMessage As String
        Dim mobjControl As Control
        For Each mobjControl In Me.Controls
            If mobjControl.GetType.ToString() = TYPE_TEXT_BOX Then

                If mobjControl.Tag = AMOUNT_TAG Then
                    mstrErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(mobjControl.Text, 99999999, -1, 2, False)
                    If mstrErrorMessage <> VALID_MESSAGE_TEXT Then
                        CommonDialog.MyMessage.Show(mstrErrorMessage, MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
                        mobjControl.Select()
                        Return False
                    End If
                ElseIf mobjControl.Tag = AMOUNT_OPTIONAL_TAG Then
                    mstrErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(mobjControl.Text, 99999999, -1, 2, True)
                    If mstrErrorMessage <> VALID_MESSAGE_TEXT Then
                        CommonDialog.MyMessage.Show(mstrErrorMessage, MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
                        mobjControl.Select()
                        Return False
                    End If
                End If

            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Runs when the user search form reports a selection. Only the first selected user is used,
    ''' taken at index 1 because VB Collection indexing is one-based.
    ''' </summary>
    Private Sub UserSearchFinished(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Try
            If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
                Dim mcolUsers As Collection
                Dim mobjUser As Search.SearchedUser

                mcolUsers = e.Users
                If mcolUsers.Count > 0 Then
                    mobjUser = CType(mcolUsers(1), Search.SearchedUser)

                    ' The guard flag stops the login and back-office TextChanged handlers from
                    ' wiping the fields this handler is filling together.
                    Me.mblnBOIDSearched = True

                    CType(Me.txtCMUSID, TextBox).Text = mobjUser.Id
                    CType(Me.txtUSLOGINID, TextBox).Text = mobjUser.LoginId
                    CType(Me.txtUSBackOfficeId, TextBox).Text = mobjUser.BackOfficeId
                    Me.mblnBOIDSearched = False
                End If

            End If
        Catch ex As Exception
            Me.mFrmParent.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
        Finally
            ' The search form is closed and the host form shown again whatever the outcome,
            ' undoing what btnFindUserId_Click did before showing the search.
            If Not sender Is Nothing Then sender.Close()
            If Not mFrmParent Is Nothing Then mFrmParent.Visible = True
            mFrmParent.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Copies the first selected profile's name into the visible profile box and its Id into the
    ''' hidden PFID box, which is the value that is saved.
    ''' </summary>
    Private Sub ProfileSearchFinished(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        Try
            If Not e Is Nothing AndAlso Not e.Profiles Is Nothing Then
                Dim mcolProfiles As Collection
                Dim mobjProfile As Search.SearchedProfile

                mcolProfiles = e.Profiles
                If mcolProfiles.Count > 0 Then
                    mobjProfile = CType(mcolProfiles(1), Search.SearchedProfile)

                    Me.mblnBOIDSearched = True

                    CType(Me.txtUSProfileId, TextBox).Text = mobjProfile.ProfileName
                    CType(Me.txtCMPFID, TextBox).Text = mobjProfile.ProfileId

                    Me.mblnBOIDSearched = False
                End If

            End If
        Catch ex As Exception
            Me.mFrmParent.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
        Finally
            If Not sender Is Nothing Then sender.Close()
            Me.mFrmParent.Visible = True
            mFrmParent.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the contract from the first searched script. Markets at or above the derivative value,
    ''' except EGR, go into the contract selector. ZALVITRO scripts and all others set symbol and
    ''' series directly, and ZALVITRO reads its group from a type chosen by EGR or not.
    ''' </summary>
    Private Sub ContractSearchFinished(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            If Not e Is Nothing AndAlso Not e.Script Is Nothing Then
                Dim objScriptCollection As Utilities.ScriptCollection = e.Script
                If objScriptCollection.Count > 0 Then
                    Dim objScriptFilter As Utilities.IScript = objScriptCollection.Item(0)
                    If objScriptFilter.MarketId >= MKT_DERIVATIVE_VALUE AndAlso objScriptFilter.MarketId <> MKT_EGR_VALUE Then
                        Dim objContract As Utilities.ContractBase = CType(objScriptFilter, Utilities.ContractBase)

                        Me.ctlContractSelector.InstrumentName = objContract.InstrumentName
                        Me.ctlContractSelector.Symbol = objContract.Symbol
                        Me.ctlContractSelector.ExpiryDate = objContract.DisplayExpiryDate
                        ' Commodity contracts with a strike above zero, or MCX commodity options
                        ' with NegativeFlag 2 and a strike of zero or below, switch the selector
                        ' to multiple strike prices. Other contracts do so only when the strike is
                        ' above zero.
                        If objScriptFilter.MarketId = MKT_COMMODITIES_VALUE AndAlso (objContract.DisplayStrikePrice > 0 OrElse (objContract.ExchangeId = EX_MCX_VALUE AndAlso objContract.InstrumentName.Contains(INS_COMMODITY_OPTION) AndAlso objContract.DisplayStrikePrice <= 0 AndAlso objContract.NegativeFlag = 2)) Then
                            Me.ctlContractSelector.ShowMultipleStrikePrice = True
                            Me.ctlContractSelector.SetStrikePrices()
                        ElseIf objContract.DisplayStrikePrice > 0 Then
                            Me.ctlContractSelector.ShowMultipleStrikePrice = True
                            Me.ctlContractSelector.SetStrikePrices()
                        End If
                        Me.ctlContractSelector.DisplayStrikePrice = objContract.DisplayStrikePrice
                        Me.ctlContractSelector.OptionType = objContract.OptionType
                        ' The script token is kept only for commodity markets, and btnSave_Click
                        ' sends it with commodity segments.
                        If objScriptFilter.MarketId = MKT_COMMODITIES_VALUE Then
                            strToken = objScriptFilter.Token
                        End If
                    ElseIf objScriptFilter.ExchangeId = EX_ZALVITRO_VALUE Then
                        Me.txtCMSymbol.Text = objScriptFilter.Symbol
                        If objScriptFilter.MarketId <> MKT_EGR_VALUE Then
                            Me.txtCMSeries.Text = CType(objScriptFilter, Utilities.ZALVITROSecurity).Group
                        Else
                            Me.txtCMSeries.Text = CType(objScriptFilter, Utilities.BSEEGR).Group
                        End If
                    Else
                        Me.txtCMSymbol.Text = objScriptFilter.Symbol
                        Me.txtCMSeries.Text = objScriptFilter.Group
                    End If
                End If
            End If
        Catch ex As Exception
            Me.mFrmParent.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
        Finally
            If Not sender Is Nothing Then sender.Close()
            If Not mFrmParent Is Nothing Then mFrmParent.Visible = True
            mFrmParent.Cursor = Cursors.Default
            ' Detaches this handler from the contract search form, so a later selection on that
            ' form does not reach it again unless the handler is re-attached.
            RemoveHandler mfrmMySearchContracts.SelectionFinished, AddressOf ContractSearchFinished
        End Try
    End Sub

    ''' <summary>
    ''' Resets the control and loads it for the current mode. It must be called after Id or
    ''' ProfileId is set and after Load has created the data-access and utility instances.
    ''' blnBlocker is held for the whole run so that clearing and pre-filling the user boxes does
    ''' not clear their partners.
    ''' </summary>
    Public Sub CheckMode()
        Dim mstrQueryString As String = EMPTY_STRING
        Dim mstrColumnNames(3) As String
        Dim mstrColumnValues(3) As String
        Me.blnBlocker = True
        Me.ctlContractSelector.BackColor = Me.BackColor
        Dim mstrSegmentType As String

        Me.EmptyItems(Me.Controls)

        ' Edit mode loads the record by Id. If the server call throws, the message is shown
        ' and loading stops.
        If Not mlngId = ADD_MODE Then
            mstrColumnNames(0) = ContractMarginBean.f_Id
            mstrColumnValues(0) = mlngId

            Try
                mstrQueryString = LoginDateTemp.GetDataFromServer(ContractMarginBean.SERVLET_NAME_PREEDIT_CONTRACT_MARGIN, _
                mstrColumnNames, mstrColumnValues, False, Nothing)
            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message, MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
                Me.blnBlocker = False
                Exit Sub
            End Try
            Me.mobjRecordHelper = New RecordSplitter.RecordHelper(mstrQueryString)
            ' When no segment is stored (empty or NA_VAL), the contract selector and its buttons
            ' are disabled, because the record is not bound to a contract.
            mstrSegmentType = Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, ContractMarginBean.f_SegmentId)
            DisplayCodeNames()
            DisplayInformation()
            If mstrSegmentType = NA_VAL Or mstrSegmentType = EMPTY_STRING Then
                Me.ctlContractSelector.Enabled = False
                Me.btnClearContract.Enabled = False
                Me.btnSelectContract.Enabled = False
            End If
            ' The level is inferred from the loaded owner. A profile name with no login and no
            ' back-office Id selects item 2, and both login and back-office present select item 1.
            If Me.txtUSProfileId.Text <> EMPTY_STRING And (Me.txtUSLOGINID.Text = EMPTY_STRING And Me.txtUSBackOfficeId.Text = EMPTY_STRING) Then
                SetId(Me.cboUserProfilelevel, CStr(2))
            ElseIf (Me.txtUSLOGINID.Text <> EMPTY_STRING And Me.txtUSBackOfficeId.Text <> EMPTY_STRING) Then
                SetId(Me.cboUserProfilelevel, CStr(1))
            End If
            ' The owner of an existing margin is fixed in edit mode, so the user and profile
            ' inputs stay disabled.
            Me.EnableCollection(False)
        Else
            Me.EnableCollection(False)
            ' In add mode a profile given through ProfileId takes precedence. Otherwise the login
            ' and back-office Ids come from the attached list, and both must be present.
            If Not mstrProfileId Is Nothing Then
                CType(Me.txtCMPFID, TextBox).Text = mstrProfileId
                SetId(Me.cboUserProfilelevel, CStr(2))
                If Not mstrProfileName Is Nothing Then
                    CType(Me.txtUSProfileId, TextBox).Text = mstrProfileName
                End If
            Else
                If Not mobjListContractMargin Is Nothing Then
                    If (Not mobjListContractMargin.LoginId Is Nothing) And (Not mobjListContractMargin.BackofficeId Is Nothing) Then
                        SetId(Me.cboUserProfilelevel, CStr(1))
                        Me.txtUSLOGINID.Text = mobjListContractMargin.LoginId
                        Me.txtUSBackOfficeId.Text = mobjListContractMargin.BackofficeId
                    End If
                End If
            End If

            ' With a calling form, the level combo can be changed only when the profile panel is
            ' visible. Otherwise it is forced to the user item.
            If Not mobjCallingForm Is Nothing Then
                If mblnVisibility Then
                    CType(Me.cboUserProfilelevel, ComboBox).Enabled = True
                Else
                    SetId(Me.cboUserProfilelevel, CStr(1))
                End If
            End If

            EmptyControls()

            ' A fresh blank record is needed in add mode, because CollectInformation only writes
            ' columns that already exist.
            Me.mobjRecordHelper = New RecordSplitter.RecordHelper(ConstructQueryString())

            ' Contract and security inputs stay disabled until a market or segment is chosen, and
            ' their change handlers then enable them.
            Me.txtCMSymbol.Enabled = False
            Me.txtCMSeries.Enabled = False
            Me.btnSelectSecurity.Enabled = False
            Me.ctlContractSelector.Enabled = False
            Me.btnClearContract.Enabled = False
            Me.btnSelectContract.Enabled = False
            ' Margin-type combos default to their last item in a new record.
            Me.cboCMMarginType.SelectedIndex = Me.cboCMMarginType.Items.Count - 1
            Me.cboCMFIELD3.SelectedIndex = Me.cboCMFIELD3.Items.Count - 1
            If Me.cboCMMarginType.Items.Count > 0 Then Me.cboCMMarginType.SelectedIndex = Me.cboCMMarginType.Items.Count - 1
            If Me.cboCMFIELD3.Items.Count > 0 Then Me.cboCMFIELD3.SelectedIndex = Me.cboCMFIELD3.Items.Count - 1

        End If
        Me.blnBlocker = False
    End Sub

    ''' <summary>
    ''' Counts the characters after NUMBER_SEPERATOR in the invariant-culture text of the number, or
    ''' returns 0 when there is none. If the separator is the invariant decimal point, 12.3456 gives
    ''' 4 and 12 gives 0. btnSave_Click rejects more than 4 places.
    ''' </summary>
    Public Function NumberOfDecimalPlaces(ByVal number As Double) As Integer
        Dim str As String
        Dim iPosition As Integer
        str = number.ToString(CultureInfo.InvariantCulture)
        iPosition = str.IndexOf(NUMBER_SEPERATOR)
        If iPosition = -1 Then
            Return 0
        End If
        Return str.Substring(iPosition + 1).Length
    End Function

    ''' <summary>
    ''' Checks the form in a fixed order, each failure focusing the offending input and stopping.
    ''' The order is owner, exchange, market, then margin types against values, then decimal places.
    ''' It then derives the hidden contract fields, checks tagged amounts, writes the record and
    ''' sends it to the add or edit servlet.
    ''' </summary>
    Private Sub btnSave_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim mstrResponses() As String
        Dim mstrData As String
        Dim mcolNames As String()
        Dim mcolValues As String()
        Dim mstrMarket As String = Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text)
        Dim mstrSegmentId As String = Me.mobjUtilityEMS.GetSegmentId(CType(Me.cboCMSegmentId, cmpCombobox))

        ' Index 0 is the user level (see SetIdToString), which needs both login and back-office
        ' Ids.
        If CType(Me.cboUserProfilelevel, ComboBox).SelectedIndex = 0 AndAlso (CType(Me.txtUSLOGINID, TextBox).Text.Trim = EMPTY_STRING OrElse CType(Me.txtUSBackOfficeId, TextBox).Text.Trim = EMPTY_STRING) Then
            CommonDialog.MyMessage.Show(MSG_SPECIFY_USER_DETAILS, EMPTY_STRING, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiWarning)
            Exit Sub
        End If

        If Me.cboCMEXID.Text.Trim = EMPTY_STRING OrElse Me.cboCMEXID.Text.Trim = MyComboBoxDefaultText Then
            CommonDialog.MyMessage.Show(MSG_INVALID_ECHANGE, EMPTY_STRING, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
            Me.cboCMEXID.Focus()
            Exit Sub
        End If

        If Me.cboCMMarketId.Text.Trim = MyComboBoxDefaultText OrElse Me.cboCMMarketId.Text.Trim = EMPTY_STRING Then
            CommonDialog.MyMessage.Show(MSG_INVALID_MARKET, EMPTY_STRING, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
            Me.cboCMMarketId.Focus()
            Exit Sub
        End If
        ' A margin needs at least one of the two type/value pairs. A value typed without its
        ' margin type is rejected by the two checks that follow.
        If Me.cboCMMarginType.Text = EMPTY_STRING AndAlso CType(Me.txtCMValue, TextBox).Text.Trim() = EMPTY_STRING AndAlso _
            Me.cboCMFIELD3.Text = EMPTY_STRING AndAlso CType(Me.txtCMFIELD1, TextBox).Text.Trim = EMPTY_STRING Then
            CommonDialog.MyMessage.Show(MSG_SPECIFY_MARGIN_TYPE, EMPTY_STRING, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
            Me.txtCMValue.Focus()
            Exit Sub
        End If
        If Me.cboCMMarginType.Text = EMPTY_STRING AndAlso CType(Me.txtCMValue, TextBox).Text.Trim <> EMPTY_STRING Then
            CommonDialog.MyMessage.Show(MSG_SPECIFY_MARGIN_TYPE, EMPTY_STRING, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
            Me.txtCMValue.Focus()
            Exit Sub
        End If
        If Me.cboCMFIELD3.Text = EMPTY_STRING AndAlso CType(Me.txtCMFIELD1, TextBox).Text.Trim <> EMPTY_STRING Then
            CommonDialog.MyMessage.Show(MSG_SPECIFY_MARGIN_TYPE, EMPTY_STRING, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
            Me.txtCMFIELD1.Focus()
            Exit Sub
        End If
        Dim mdblDecimalCheck As Double
        ' Decimal places are checked only when the text contains the separator. A value that fails
        ' to parse is rejected here too.
        If CType(Me.txtCMValue, TextBox).Text.Trim.Contains(NUMBER_SEPERATOR) Then
            If Not Double.TryParse(CType(Me.txtCMValue, TextBox).Text.Trim, mdblDecimalCheck) OrElse NumberOfDecimalPlaces(mdblDecimalCheck) > 4 Then
                CommonDialog.MyMessage.Show(MSG_DECIMAL_CHECK, EMPTY_STRING, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
                Me.txtCMValue.Focus()
                Exit Sub
            End If
        End If
        If CType(Me.txtCMFIELD1, TextBox).Text.Trim.Contains(NUMBER_SEPERATOR) Then
            If Not Double.TryParse(CType(Me.txtCMFIELD1, TextBox).Text.Trim, mdblDecimalCheck) OrElse NumberOfDecimalPlaces(mdblDecimalCheck) > 4 Then
                CommonDialog.MyMessage.Show(MSG_SPECIAL_DECIMAL_CHECK, EMPTY_STRING, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
                Me.txtCMFIELD1.Focus()
                Exit Sub
            End If
        End If

        ' Markets or segments above equity, other than EGR, take their contract from the selector.
        ' With every selector field blank the margin has no contract, so only the expiry is
        ' cleared.
        If mstrMarket <> MKT_EGR_VALUE AndAlso (mstrMarket > MKT_EQUITY_VALUE OrElse mstrSegmentId > SGT_EQUITY_VALUE) Then
            If Me.ctlContractSelector.InstrumentName = EMPTY_STRING AndAlso Me.ctlContractSelector.Symbol = EMPTY_STRING AndAlso Me.ctlContractSelector.ExpiryDate = EMPTY_STRING AndAlso Me.ctlContractSelector.DisplayStrikePrice = EMPTY_STRING AndAlso Me.ctlContractSelector.OptionType = EMPTY_STRING Then
                Me.txtCMExpiryDate.Text = EMPTY_STRING
            Else

                Me.txtCMExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text), Me.ctlContractSelector.ExpiryDate, Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text))

                Me.txtCMInstrumentName.Text = Me.ctlContractSelector.InstrumentName
                ' A NO_VAL strike is stored as blank. Futures segments with no option type store
                ' NO_VAL as the option type.
                If Me.ctlContractSelector.DisplayStrikePrice = NO_VAL Then
                    Me.txtCMStrikePrice.Text = EMPTY_STRING
                Else
                    Me.txtCMStrikePrice.Text = Me.ctlContractSelector.DisplayStrikePrice
                End If
                Me.txtCMOptionType.Text = Me.ctlContractSelector.OptionType
                If Me.txtCMOptionType.Text = EMPTY_STRING AndAlso (mstrSegmentId = SGT_FUTURES_VALUE OrElse mstrSegmentId = SGT_COMM_FUTURES_VALUE) Then Me.txtCMOptionType.Text = NO_VAL
            End If
            Me.txtCMSymbol.Text = EMPTY_STRING
            Me.txtCMSeries.Text = EMPTY_STRING
            Me.txtCMSymbol.Text = Me.ctlContractSelector.Symbol
        ElseIf mstrMarket = MKT_EGR_VALUE OrElse (mstrMarket = MKT_EQUITY_VALUE OrElse mstrSegmentId = SGT_EQUITY_VALUE) Then
            Me.txtCMInstrumentName.Text = EMPTY_STRING
            Me.txtCMExpiryDate.Text = EMPTY_STRING
            Me.txtCMStrikePrice.Text = EMPTY_STRING
            Me.txtCMOptionType.Text = EMPTY_STRING
        End If
        If Me.cboCMMarketId.Text.Trim.Length = 0 _
        OrElse Me.cboCMMarketId.Text.Trim = MyComboBoxDefaultText Then
            ' When no market was chosen, it is inferred from the segment and the selector's
            ' instrument name.
            Me.cboCMMarketId.Text = Me.mobjUtilityEMS.GetMarketString(Me.mobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(mstrSegmentId, Me.ctlContractSelector.InstrumentName))
        End If
        If CDbl(mstrSegmentId) <> -1 Then
            Me.cboCMSegmentId.Text = Me.mobjUtilityEMS.GetSegmentString(mstrSegmentId)
        End If

        ' Empty value boxes become 0 before validation, so unset values are sent as zero rather
        ' than blank.
        If CType(Me.txtCMValue, TextBox).Text.Trim.Length = 0 Then CType(Me.txtCMValue, TextBox).Text = 0
        If CType(Me.txtCMSpecialValue, TextBox).Text.Trim.Length = 0 Then CType(Me.txtCMSpecialValue, TextBox).Text = 0
        If CType(Me.txtCMLienValue, TextBox).Text.Trim.Length = 0 Then CType(Me.txtCMLienValue, TextBox).Text = 0
        If CType(Me.txtCMFIELD1, TextBox).Text.Trim.Length = 0 Then CType(Me.txtCMFIELD1, TextBox).Text = 0

        If Not ValidateBlankFields() Then
            CommonDialog.MyMessage.Show(MSG_SPECIFY_CONTRACT_NAME, MY_TITLE, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
            Exit Sub
        End If
        If Not CheckAmountFields() Then
            Return
        End If

        ' The group is always sent as NA_VAL.
        CType(Me.txtCMGroup, TextBox).Text = NA_VAL

        CollectInformation()

        mcolNames = Me.mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
        mcolValues = Me.mobjRecordHelper.getRecord(ROW_DATA_START)
        ' For commodity segments both arrays are grown and the commodity token is written under
        ' ContractBean.COMMODITY_TOKEN. Other segments only grow the arrays. Added slots that
        ' receive no value stay Nothing.
        If Me.cboCMSegmentId.Text.ToUpper = SGT_COMM_FUTURES.ToUpper Or Me.cboCMSegmentId.Text.ToUpper = SGT_COMM_OPTIONS.ToUpper Then
            ReDim Preserve mcolNames(mcolNames.Length + 3)
            ReDim Preserve mcolValues(mcolValues.Length + 3)
            mcolNames(mcolNames.Length - 3) = ContractBean.COMMODITY_TOKEN
            mcolValues(mcolNames.Length - 3) = strToken
        Else
            ReDim Preserve mcolNames(mcolNames.Length + 2)
            ReDim Preserve mcolValues(mcolValues.Length + 2)
        End If
        Try
            If mlngId = ADD_MODE Then
                mstrData = LoginDateTemp.GetDataFromServer(ContractMarginBean.SERVLET_NAME_ADD_CONTRACT_MARGIN, mcolNames, mcolValues, False, Nothing)
            Else
                mstrData = LoginDateTemp.GetDataFromServer(ContractMarginBean.SERVLET_NAME_EDIT_CONTRACT_MARGIN, mcolNames, mcolValues, False, Nothing)

            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, MY_TITLE, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiWarning)
            Exit Sub
        End Try

        ' The reply is '|'-separated. The first part is compared with SUCCESS_FLAG, and on failure
        ' the second part is shown as the error text.
        mstrResponses = mstrData.Split("|"c)
        If mstrResponses(0) <> SUCCESS_FLAG Then
            CommonDialog.MyMessage.Show(mstrResponses(1).ToString, MY_TITLE, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
        Else
            If mlngId = ADD_MODE Then
                CommonDialog.MyMessage.Show(MSG_RECORD_SAVED, MY_TITLE, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
                Me.EmptyItems(Me.Controls)
                Me.txtCMGroup.Text = NA_VAL
            Else
                CommonDialog.MyMessage.Show(MSG_RECORD_EDIT, MY_TITLE, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
                Me.EmptyItems(Me.Controls)
                Me.txtCMGroup.Text = NA_VAL
            End If
            Me.EmptyItems(Me.Controls)
            ' After a successful save, a calling form gets its host closed and itself shown again,
            ' with the list flagged to refresh. Without a calling form, the list hides this editor
            ' and reloads its data.
            If Not mobjCallingForm Is Nothing Then
                mFrmParent.Close()
                If mobjCallingForm.GetType.BaseType.FullName = TYPE_FORM Then
                    mobjCallingForm.Visible = True
                    If Not mobjListContractMargin Is Nothing Then mobjListContractMargin.DoRefresh = True
                End If
            Else
                If Not mobjListContractMargin Is Nothing Then
                    mobjListContractMargin.ShowContractMargin = False
                    mobjListContractMargin.GetData()
                End If
            End If
        End If
        ' Reached after any server reply, so a commodity token is never carried into the next
        ' save. The exception path exits before this line.
        strToken = EMPTY_STRING

    End Sub

    ''' <summary>
    ''' Clears the inputs, then returns to the caller in the same way a successful save does, but
    ''' without a refresh.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.EmptyItems(Me.Controls)
        If Not mobjCallingForm Is Nothing Then
            If Not mFrmParent Is Nothing Then mFrmParent.Close()
            If mobjCallingForm.GetType.BaseType.FullName = TYPE_FORM Then
                mobjCallingForm.Visible = True
            End If
        Else
            If Not mobjListContractMargin Is Nothing Then
                mobjListContractMargin.ShowContractMargin = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by all four margin-type combos. It pairs each combo with its value box and re-tags
    ''' that box from the chosen type. Percentage and amount types get AMOUNT_TAG, mark-to-market
    ''' gets PERCENTAGE_TAG, and anything else clears the Tag. The Tag then governs scaling, the
    ''' blank check and the amount validation.
    ''' </summary>
    Private Sub cbo_SegmentSelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles _
    cboCMMarginType.SelectedIndexChanged, cboCMSpecialMarginType.SelectedIndexChanged, cboCMLienMarginType.SelectedIndexChanged, cboCMFIELD3.SelectedIndexChanged

        Dim cbo As ComboBox
        Dim objTextBox As TextBox = Nothing
        cbo = CType(Sender, ComboBox)

        Select Case cbo.Name.ToUpper
            Case Me.cboCMMarginType.Name.ToUpper
                objTextBox = Me.txtCMValue
            Case Me.cboCMSpecialMarginType.Name.ToUpper
                objTextBox = Me.txtCMSpecialValue
            Case Me.cboCMLienMarginType.Name.ToUpper
                objTextBox = Me.txtCMLienValue
            Case Me.cboCMFIELD3.Name.ToUpper
                objTextBox = Me.txtCMFIELD1
        End Select

        Select Case cbo.Text.ToUpper
            Case MARGIN_TYPE_PERCENTAGE.ToUpper
                objTextBox.Tag = AMOUNT_TAG
            Case MARGIN_TYPE_AMOUNT.ToUpper
                objTextBox.Tag = AMOUNT_TAG
            Case MARGIN_TYPE_MKT_TO_MKT.ToUpper
                objTextBox.Tag = PERCENTAGE_TAG
            Case Else
                objTextBox.Tag = EMPTY_STRING
        End Select

    End Sub

    ''' <summary>
    ''' Switches the contract inputs to match the segment. Equity uses the symbol/series panel and
    ''' security search. Segment Ids from futures through commodity options use the contract
    ''' selector, loaded with expiry dates and instrument names for the current exchange, market and
    ''' segment.
    ''' </summary>
    Private Sub cboCMSegmentId_SelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cboCMSegmentId.SelectedIndexChanged
        Me.ctlContractSelector.Enabled = False
        If Me.cboCMSegmentId.SelectedIndex >= 0 Then
            If Me.cboCMSegmentId.Text.ToUpper = SGT_EQUITY.ToUpper Then

                CommonUtilities.ResetContractSelector(Me.ctlContractSelector)
                Me.ctlContractSelector.Enabled = False
                Me.btnSelectContract.Enabled = False
                Me.btnClearContract.Enabled = False
                Me.pnlSymbolSeries.Enabled = True
                Me.btnSelectSecurity.Enabled = True
            ElseIf Integer.Parse(Me.mobjUtilityEMS.GetSegmentId(Me.cboCMSegmentId.Text.Trim)) >= Integer.Parse(SGT_FUTURES_VALUE) AndAlso Integer.Parse(Me.mobjUtilityEMS.GetSegmentId(Me.cboCMSegmentId.Text.Trim)) <= Integer.Parse(SGT_COMM_OPTIONS_VALUE) Then
                Me.txtCMSeries.Text = EMPTY_STRING
                Me.txtCMSymbol.Text = EMPTY_STRING
                Me.pnlSymbolSeries.Enabled = False
                Me.btnSelectSecurity.Enabled = False
                Me.btnSelectContract.Enabled = True
                Me.btnClearContract.Enabled = True
                Me.ctlContractSelector.Enabled = True
                Me.ctlContractSelector.SetExchangeMarket(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text.Trim), EMPTY_STRING)
                Me.ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), EMPTY_STRING)
                Me.ctlContractSelector.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(CType(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), Integer), CType(Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text.Trim), Integer), CType(Me.mobjUtilityEMS.GetSegmentId(Me.cboCMSegmentId.Text.Trim), Integer))
            Else
                Me.ctlContractSelector.Enabled = True
            End If
            Me.txtCMSeries.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The search form is shown modally with the host hidden. UserSearchFinished closes it and
    ''' shows the host again. A disposed form is replaced and its handler re-attached.
    ''' </summary>
    Private Sub btnFindUserId_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUserId.Click
        If mfrmMyUserSearch.IsDisposed Then
            mfrmMyUserSearch = New Search.frmUserSearch
            AddHandler mfrmMyUserSearch.SelectionFinished, AddressOf UserSearchFinished
        End If
        mfrmMyUserSearch.MultiSelect = False
        mfrmMyUserSearch.Clear()
        mFrmParent.Visible = False
        mfrmMyUserSearch.ShowDialog()
    End Sub

    ''' <summary>
    ''' Profile search is shown modelessly, inside the host's MDI parent when this control is hosted
    ''' as an MDI child.
    ''' </summary>
    Private Sub btnProfileSearch_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click
        If mfrmMyProfileSearch.IsDisposed Then
            mfrmMyProfileSearch = New Search.frmProfileSearch
            AddHandler mfrmMyProfileSearch.SelectionFinished, AddressOf ProfileSearchFinished
        End If
        mfrmMyProfileSearch.MultiSelect = False
        mfrmMyProfileSearch.Clear()
        If mBoolIsMdiChild Then mfrmMyProfileSearch.MdiParent = mFrmParent.MdiParent
        mFrmParent.Visible = False
        mfrmMyProfileSearch.Show()
    End Sub

    Private Sub btnSelectContract_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectContract.Click
        Try
            Dim iExchange As Integer = mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text)
            Dim iMarket As Integer = mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text)
            ' Contract search needs a real exchange and market and is refused for the equity
            ' market, which uses btnSelectSecurity instead.
            If iExchange <> 0 AndAlso iMarket <> 0 AndAlso iMarket <> MKT_EQUITY_VALUE Then
                ShowContractSearchForm(iExchange, iMarket)
            Else
                CommonDialog.MyMessage.Show(MSG_SELECT_EX_WITH_FUTPTION, MY_TITLE, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiError)
            End If
        Catch ex As Exception
            mFrmParent.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, MY_TITLE, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiWarning)
        Finally
            mFrmParent.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Equity searches are seeded with the symbol and series boxes, and all others with the
    ''' contract selector's current fields.
    ''' </summary>
    Private Sub ShowContractSearchForm(ByVal iExchange As Integer, ByVal iMarket As Integer)
        Try
            If iMarket = MKT_EQUITY_VALUE Then
                CommonUtilities.ShowContractSearchForm(mobjUtilityScript, iExchange, iMarket, mfrmMySearchContracts, Me, mFrmParent.MdiParent, frmSearchContracts_WHATtoDO, Me.txtCMSymbol.Text, EMPTY_STRING, EMPTY_STRING, EMPTY_STRING, Me.txtCMSeries.Text, True)
            Else
                CommonUtilities.ShowContractSearchForm(mobjUtilityScript, iExchange, iMarket, mfrmMySearchContracts, Me, mFrmParent.MdiParent, frmSearchContracts_WHATtoDO, Me.ctlContractSelector.Symbol, Me.ctlContractSelector.InstrumentName, Me.ctlContractSelector.OptionType, Me.ctlContractSelector.ExpiryDate, EMPTY_STRING, True)
            End If

        Catch ex As Exception
            If Not Me.mFrmParent.Parent Is Nothing Then Me.mFrmParent.Parent.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, MY_TITLE, Me.mFrmParent.Text, CommonDialog.CustomDialogIcons.cdiWarning)
        Finally
            If Not Me.mFrmParent.Parent Is Nothing Then Me.mFrmParent.Parent.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSelectSecurity_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectSecurity.Click
        ' The market combo's text decides whether the security search opens for the EGR market or
        ' the equity market.
        If Me.cboCMMarketId.Text.Trim = MKT_EGR Then
            ShowContractSearchForm(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text), MKT_EGR_VALUE)
        Else
            ShowContractSearchForm(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text), MKT_EQUITY_VALUE)
        End If

    End Sub

    ''' <summary>
    ''' Clears both the selector and the hidden contract fields filled from it at save, plus the
    ''' commodity token, so nothing stale is saved.
    ''' </summary>
    Private Sub btnClearContract_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearContract.Click
        Dim mctlContractSelector As ContractSelector.ContractSelector
        mctlContractSelector = Me.ctlContractSelector
        CommonUtilities.ResetContractSelector(mctlContractSelector)
        Me.ctlContractSelector = mctlContractSelector

        Me.txtCMInstrumentName.Text = EMPTY_STRING
        Me.txtCMExpiryDate.Text = EMPTY_STRING
        Me.txtCMStrikePrice.Text = EMPTY_STRING
        Me.txtCMOptionType.Text = EMPTY_STRING
        strToken = EMPTY_STRING
    End Sub

    ''' <summary>
    ''' Handles back-office Id edits. A hand-typed change blanks the login Id and the hidden user
    ''' Id, so the three stay consistent and must be filled again by a search. The guards skip this
    ''' when a search or CheckMode is writing.
    ''' </summary>
    Private Sub txtUSUserId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
        If Not Me.mblnBOIDSearched And Not Me.blnBlocker Then
            Me.txtUSLOGINID.Text = EMPTY_STRING
            Me.txtCMUSID.Text = EMPTY_STRING
        End If
    End Sub

    ''' <summary>
    ''' Handles login Id edits in the same way, blanking the back-office Id and the hidden user Id.
    ''' </summary>
    Private Sub txtUSBackOfficeId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
        If Not Me.mblnBOIDSearched And Not Me.blnBlocker Then
            Me.txtUSBackOfficeId.Text = EMPTY_STRING
            Me.txtCMUSID.Text = EMPTY_STRING
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables every control that chooses the margin's owner: level, user search and
    ''' profile search.
    ''' </summary>
    Private Sub EnableCollection(ByVal value As Boolean)
        Me.txtUSLOGINID.Enabled = value
        Me.txtUSBackOfficeId.Enabled = value
        Me.btnFindUserId.Enabled = value
        Me.txtUSProfileId.Enabled = value
        Me.btnProfileSearch.Enabled = value
        Me.cboUserProfilelevel.Enabled = value
    End Sub

    ''' <summary>
    ''' Maps "1" to the MARGIN_TYPE_USER item and "2" to the MARGIN_TYPE_PERCENTAGE item of the
    ''' level combo. Any other value leaves the combo unchanged, and non-numeric text throws in
    ''' CDbl.
    ''' </summary>
    Private Shared Sub SetId(ByRef pobjCombo As cmpCombobox, ByVal pstrId As String)
        If CDbl(pstrId) = 1 Then
            CType(pobjCombo, ComboBox).Text = MARGIN_TYPE_USER
        ElseIf CDbl(pstrId) = 2 Then
            CType(pobjCombo, ComboBox).Text = MARGIN_TYPE_PERCENTAGE
        End If
    End Sub

    ''' <summary>
    ''' Reverse of SetId: "1" for the MARGIN_TYPE_USER text, "2" for the MARGIN_TYPE_PERCENTAGE
    ''' text, and empty otherwise.
    ''' </summary>
    Private Shared Function GetIdFromString(ByRef pobjCombo As ComboBox) As String
        Dim mstrId As String = EMPTY_STRING
        If pobjCombo.Text = MARGIN_TYPE_USER Then
            mstrId = CStr(1)
        ElseIf pobjCombo.Text = MARGIN_TYPE_PERCENTAGE Then
            mstrId = CStr(2)
        End If
        Return mstrId
    End Function
    Private Shared Sub SetIdToString(ByRef pobjCombo As cmpCombobox)
        CType(pobjCombo, ComboBox).Items.Clear()
        CType(pobjCombo, ComboBox).Items.Add(MARGIN_TYPE_USER)
        CType(pobjCombo, ComboBox).Items.Add(MARGIN_TYPE_PERCENTAGE)
    End Sub

    ''' <summary>
    ''' Fills the exchange, market, segment, order-type and margin-type lists, and maps the special
    ''' key handling. It does nothing until the Load handler has created mobjUtilityEMS.
    ''' </summary>
    Private Sub FillCombo()
        If Not mobjUtilityEMS Is Nothing Then
            mobjUtilityEMS.FillExchangeCombo(Me.cboCMEXID, True)
            mobjUtilityEMS.FillMarketCombo(Me.cboCMMarketId, True)
            mobjUtilityEMS.FillSegmentCombo(Me.cboCMSegmentId, True, False)
            CommonUtilities.SetCodeTypeText(Me.cboCMEXID, Me.cboCMMarketId, Me.cboCMSegmentId, Me.lbxCMOrderType)
            CommonUtilities.FillMarginTypeCombo(Me.cboCMMarginType)
            CommonUtilities.FillMarginTypeCombo(Me.cboCMSpecialMarginType)
            CommonUtilities.FillMarginTypeCombo(Me.cboCMLienMarginType)
            CommonUtilities.FillMarginTypeCombo(Me.cboCMFIELD3)
            Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
        End If
    End Sub

    ''' <summary>
    ''' Acts only in add mode with a calling form, and only when the index actually changes. It
    ''' clears all owner boxes, then enables the login inputs for the user item or the profile
    ''' inputs for the MARGIN_TYPE_PERCENTAGE item.
    ''' </summary>
    Private Sub cboUserProfilelevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUserProfilelevel.SelectedIndexChanged
        If Not mobjCallingForm Is Nothing And mlngId = ADD_MODE Then
            If Me.mintPreviousSelectedIndex = Me.cboUserProfilelevel.SelectedIndex Then Exit Sub
            Me.EnableCollection(True)
            Me.txtUSLOGINID.Text = EMPTY_STRING
            Me.txtUSBackOfficeId.Text = EMPTY_STRING
            Me.txtUSProfileId.Text = EMPTY_STRING
            If Me.cboUserProfilelevel.Text = MARGIN_TYPE_USER Then

                Me.txtUSLOGINID.Enabled = True
                Me.txtUSBackOfficeId.Enabled = True
                Me.lblCMUSID.Enabled = True
                Me.lblCMLoginId.Enabled = True
                Me.btnFindUserId.Enabled = True
                Me.txtUSProfileId.Enabled = False
                Me.btnProfileSearch.Enabled = False
                Me.lblPFName.Enabled = False
            ElseIf Me.cboUserProfilelevel.Text = MARGIN_TYPE_PERCENTAGE Then
                Me.txtUSProfileId.Enabled = True
                Me.btnProfileSearch.Enabled = True
                Me.lblPFName.Enabled = True
                Me.txtUSLOGINID.Enabled = False
                Me.txtUSBackOfficeId.Enabled = False
                Me.lblCMUSID.Enabled = False
                Me.lblCMLoginId.Enabled = False
                Me.btnFindUserId.Enabled = False
            End If
        End If
        Me.mintPreviousSelectedIndex = Me.cboUserProfilelevel.SelectedIndex
    End Sub

    ''' <summary>
    ''' Gets the shared utility and data instances before FillCombo and before any server call in
    ''' CheckMode. Failures are only logged, so the control can appear with empty lists.
    ''' </summary>
    Private Sub CMSystemProfile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim counter As Integer = 0

        Try
            mobjUtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
            Me.mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            LoginDateTemp = DataForStocks.GetDataForStocks.GetInstance
            FillCombo()
            Me.pnlProfile.Visible = Me.mblnVisibility
            If Not Me.mblnVisibility Then
                For counter = 0 To (Me.cboUserProfilelevel.Items.Count - 1) Step 1
                    ' Compares each level item with MARGIN_TYPE_USER to find the user item while
                    ' the profile panel is hidden.
                    If Me.cboUserProfilelevel.Items(counter) = MARGIN_TYPE_USER Then
                        Me.cboUserProfilelevel.SelectedIndex = counter
                        Exit For
                    End If
                Next
                Me.cboUserProfilelevel.Enabled = False
            Else
                Me.cboUserProfilelevel.Enabled = True
            End If
            ' Index 0 is the first item SetIdToString added, MARGIN_TYPE_USER.
            Me.cboUserProfilelevel.SelectedIndex = 0

            Me.cboCMMarginType.SelectedIndex = 0
            Me.cboCMFIELD3.SelectedIndex = 0

        Catch ex As Exception
            Logger.WriteLog("Error in CMSystemProfile_Load : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' When the control is placed on a form, it registers its save and cancel buttons as that
    ''' form's accept and cancel buttons if the slots are free and allowed. It removes them if they
    ''' are its own and no longer allowed. Buttons are identified by window handle, so another
    ''' control's buttons are never replaced.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not MyBase.ParentForm Is Nothing Then
            If MyBase.ParentForm.AcceptButton Is Nothing Then
                If Me.mblnIsAcceptButtonAllowed = True Then _
                    MyBase.ParentForm.AcceptButton = Me.btnSave
            ElseIf CType(MyBase.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnSave.Handle.ToInt32 Then
                If Me.mblnIsAcceptButtonAllowed = False Then _
                    MyBase.ParentForm.AcceptButton = Nothing
            End If
            If MyBase.ParentForm.CancelButton Is Nothing Then
                If Me.mblnIsCancelButtonAllowed = True Then _
                    MyBase.ParentForm.CancelButton = Me.btnCancel
            ElseIf CType(MyBase.ParentForm.CancelButton, Button).Handle.ToInt32 = Me.btnCancel.Handle.ToInt32 Then
                If Me.mblnIsCancelButtonAllowed = False Then _
                    MyBase.ParentForm.CancelButton = Nothing
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub


    ''' <summary>
    ''' Points the contract selector at the new exchange and current market and reloads its expiry
    ''' dates, then lets UtilityEMS update the market and segment combos.
    ''' </summary>
    Private Sub cboCMExchangeID_SelectedIndexChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cboCMEXID.SelectedIndexChanged
        Me.ctlContractSelector.SetExchangeMarket(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text.Trim), EMPTY_STRING)
        If (Me.cboCMEXID.Text <> EMPTY_STRING) Then
            Me.ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), EMPTY_STRING)
        End If

        Me.mobjUtilityEMS.OnExchangesChanged(Me.cboCMEXID, Me.cboCMMarketId, Me.cboCMSegmentId, True, Nothing, False)

    End Sub


    Private Sub cboCMMarketId_SelectedIndexChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cboCMMarketId.SelectedIndexChanged
        Dim mctlContractSelector As ContractSelector.ContractSelector

        ' Equity and EGR markets use symbol and series. For ZALVITRO equity the series box lists
        ' groups, and for NSE it lists series. Entries longer than two characters are set to
        ' Nothing before the list is bound.
        If (Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_EQUITY_VALUE OrElse Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_EGR_VALUE) Then
            Me.mobjUtilityEMS.OnMarketChanged(Me.cboCMEXID, Me.cboCMMarketId, Me.cboCMSegmentId, True, Nothing, False)
            mctlContractSelector = Me.ctlContractSelector
            CommonUtilities.ResetContractSelector(mctlContractSelector)
            Me.ctlContractSelector = mctlContractSelector
            If (Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim) = EX_ZALVITRO_VALUE) AndAlso (Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_EQUITY_VALUE) Then
                Me.lblCMSeries.Text = lbl_group
                Dim mstrGroupList As String() = New String() {}
                mstrGroupList = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctGroup(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, True, True)

                For i As Integer = 0 To mstrGroupList.Length - 1
                    If (mstrGroupList(i).Length > 2) Then
                        'remove insert or empty string
                        Dim mstrEmptyString As String = mstrGroupList(i)
                        mstrGroupList.SetValue(Nothing, i)
                    End If
                Next
                Me.txtCMSeries.DataSource = mstrGroupList
            ElseIf (Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim) = EX_NSE_VALUE) Then
                Me.lblCMSeries.Text = lbl_series
                Dim orgNSEPeriodDataArray As String() = New String() {}
                orgNSEPeriodDataArray = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctSeries(True)

                For i As Integer = 0 To orgNSEPeriodDataArray.Length - 1
                    If (orgNSEPeriodDataArray(i).Length > 2) Then
                        'remove insert or empty string
                        Dim mstrEmptyString As String = orgNSEPeriodDataArray(i)
                        orgNSEPeriodDataArray.SetValue(Nothing, i)
                    End If
                Next
                Me.txtCMSeries.DataSource = orgNSEPeriodDataArray
            End If
            Me.EnableSymbolSeries(True)
            Me.ctlContractSelector.Enabled = False
            Me.btnSelectContract.Enabled = False
            Me.btnClearContract.Enabled = False
            If Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) <> MKT_EGR_VALUE Then
                Me.pnlSymbolSeries.Enabled = True
            Else
                Me.pnlSymbolSeries.Enabled = False
            End If
            Me.btnSelectSecurity.Enabled = True
        ElseIf (Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_REPO_VALUE) Then
            Me.ctlContractSelector.Enabled = False
            Me.btnSelectContract.Enabled = False
            Me.btnClearContract.Enabled = False
            Me.pnlSymbolSeries.Enabled = False
            Me.btnSelectSecurity.Enabled = False
            Me.cboCMSegmentId.Enabled = False
            Me.cboCMSegmentId.Text = SEGMENT_ALL
        ElseIf Not (Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) <> MKT_DERIVATIVE_VALUE AndAlso Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) <> MKT_COMMODITIES_VALUE) OrElse Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_CURRENCY_VALUE Then
            Me.mobjUtilityEMS.OnMarketChanged(Me.cboCMEXID, Me.cboCMMarketId, Me.cboCMSegmentId, False, Nothing, False)
            Me.EnableSymbolSeries(True)
            Me.txtCMSeries.DataSource = Nothing
            Me.lblCMSeries.Text = lbl_symbol
            Me.txtCMSeries.Text = EMPTY_STRING
            If Not mblnNewLogin Then
                Me.txtCMSymbol.Text = EMPTY_STRING
            End If
            Me.btnSelectContract.Enabled = True
            Me.btnClearContract.Enabled = True
            Me.ctlContractSelector.Enabled = True
            Me.pnlSymbolSeries.Enabled = False
            Me.btnSelectSecurity.Enabled = False
            Me.ctlContractSelector.SetExchangeMarket(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text.Trim), EMPTY_STRING)
            Me.ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), EMPTY_STRING)

        ElseIf (Me.mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = 0 AndAlso Me.mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text)) Then
            mctlContractSelector = Me.ctlContractSelector
            CommonUtilities.ResetContractSelector(mctlContractSelector)
            Me.ctlContractSelector = mctlContractSelector
            Me.ctlContractSelector.Enabled = False
            Me.btnSelectContract.Enabled = False
            Me.btnClearContract.Enabled = False
            Me.pnlSymbolSeries.Enabled = False
            Me.btnSelectSecurity.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the FIELD3 margin-type combo and the FIELD1 value box together with their
    ''' labels.
    ''' </summary>
    Private Sub EnableSymbolSeries(ByVal value As Boolean)
        Me.lblCMField3.Visible = value
        Me.cboCMFIELD3.Visible = value
        Me.lblCMField1.Visible = value
        Me.txtCMFIELD1.Visible = value
    End Sub

End Class

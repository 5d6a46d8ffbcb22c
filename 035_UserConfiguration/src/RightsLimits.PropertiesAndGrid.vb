' Keeps the settings the host gives this RightsLimits user control, and moves one
' rights-and-limits record held in rhRightsLimits into the form's controls and back.
' SetControlsInGrid reads row ROW_DATA_START, taking each control's name minus its first three
' characters as the field name, and fills text boxes, date pickers, check boxes, combo boxes, text
' boxes inside panels and the symbol-series list. FillMode walks the same controls and writes
' their values back into that row. Text boxes tagged AMOUNT_TAG are divided by AMOUNT_FACTOR on
' load and multiplied on save, so SetTextCase must set the tags before either runs.
' rhRightsLimits, arrstrCommInstType and _mnobjUtilClass must be set before any load, save or
' lookup.
Imports System.Data.SqlClient
Imports CommonDialog.CommonDialog
Imports Utilities.UtilitiesHelper
Imports UserConfiguration.UserConfigurationHelper

Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

#Region "Constants and Variables"
    ''' <summary>
    ''' Holds the record being edited; every read and write here uses row ROW_DATA_START, with field
    ''' names taken from control names such as txtrl_symbol giving rl_symbol.
    ''' </summary>
    Private rhRightsLimits As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Set to ADD_MODE by the ProfileId setter just before CheckMode runs.
    ''' </summary>
    Private lngMode As Long
    Private strcallername As String
    Private intUserLevel As Integer

    Private frmSearchUser As Search.frmUserSearch
    ''' <summary>
    ''' Matching arrays: SetCommInstTypeId finds a value's index in arrstrComminstTypeId and shows
    ''' the text at that same index, so both must keep the same order. Element 0 of
    ''' arrstrCommInstType is the default text.
    ''' </summary>
    Private arrstrCommInstType() As String
    Private arrstrComminstTypeId() As String
    Private frmSearchProfile As Search.frmProfileSearch
    Private blnSetLimitsFunction As Boolean
    Private m_bIsMdiChild As Boolean

    ''' <summary>
    ''' Set only through the write-only GetParentForm property.
    ''' </summary>
    Private _mfrmOwner As Form
    Private _mucListRightLimits As ListRightLimits
    Private _mstrProfileId As String
    Private _mstrProfileName As String
    Private _mfrmCallingForm As Form
    Private _mnobjUtilClass As UtilityEMS
    Private _mblnProfileVisible As Boolean
    Private _mblnUseAcceptButton As Boolean
    Private _mblnUseCancelButton As Boolean
    ''' <summary>
    ''' True only while SetControlsInGrid sets cboTotalOrdAmt and cbotransactiontype from the
    ''' record. It is reset to False right after.
    ''' </summary>
    Private mblnMarketLoad As Boolean
#End Region

#Region "vbPorter Upgrade"
    ''' <summary>
    ''' Returns the control's own cmdAccept button, so the host works with the live button.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As Windows.Forms.Button
        Get
            Return cmdAccept
        End Get
    End Property
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            _mfrmOwner = Value
        End Set
    End Property
    Public Property IsMdiChild() As Boolean
        Get
            Return m_bIsMdiChild
        End Get
        Set(ByVal Value As Boolean)
            m_bIsMdiChild = Value
        End Set
    End Property
    Public Property CallingForm() As Form
        Get
            Return _mfrmCallingForm
        End Get
        Set(ByVal Value As Form)
            _mfrmCallingForm = Value
        End Set
    End Property
    Public Property ListRightLimits() As ListRightLimits
        Get
            Return _mucListRightLimits
        End Get
        Set(ByVal Value As ListRightLimits)
            _mucListRightLimits = Value
        End Set
    End Property
    Public Property ProfileId() As String
        Get
            Return _mstrProfileId
        End Get
        Set(ByVal Value As String)
            ' Every assignment empties the form, even when the same ID is assigned again. The
            ' switch to add mode happens only when a ListRightLimits is attached and its
            ' ShowRightsLimits is true. Assign ListRightLimits first if the mode switch is wanted.
            _mstrProfileId = Value
            ' Clearing runs before the list-control check, so the form is emptied even when no
            ' list control is attached.
            ClearControls(MyBase.Controls, True)
            If _mucListRightLimits IsNot Nothing Then
                If _mucListRightLimits.ShowRightsLimits Then
                    lngMode = Constants.General.ADD_MODE
                    CheckMode()
                End If
            End If
        End Set
    End Property
    Public Property ProfileName() As String
        Get
            Return _mstrProfileName
        End Get
        Set(ByVal Value As String)
            _mstrProfileName = Value
        End Set
    End Property
    Public Property ProfileVisible() As Boolean
        Get
            Return _mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            _mblnProfileVisible = Value
        End Set
    End Property
    Public Property UseAcceptButton() As Boolean
        Get
            Return _mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            _mblnUseAcceptButton = Value
        End Set
    End Property
    Public Property UseCancelButton() As Boolean
        Get
            Return _mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            _mblnUseCancelButton = Value
        End Set
    End Property
    Public Property Level() As Integer
        Get
            Return intUserLevel
        End Get
        Set(ByVal Value As Integer)
            intUserLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets casing, maximum lengths and drop-down styles. It also sets the Tag values that decide
    ''' amount scaling in SetControlsInGrid and FillMode. It then creates the two search forms and
    ''' fills the exchange, risk-type and duration combos. Each call creates new search forms and
    ''' attaches handlers to them.
    ''' </summary>
    Private Sub SetTextCase()
        txtrl_staff_symbol_name.CharacterCasing = CharacterCasing.Upper
        CType(txtrl_symbol, TextBoxBase).MaxLength = 10
        cboRLValidTill.MaxLength = 2
        CType(txtrl_staff_symbol_name, TextBoxBase).MaxLength = 8
        CType(txtrl_base_customer, TextBoxBase).MaxLength = 2
        CType(txtrl_branch_number, TextBoxBase).MaxLength = 30
        CType(txtrlFixField, TextBoxBase).MaxLength = 254
        cbolevel2mkt.DropDownStyle = ComboBoxStyle.DropDownList
        cboNetAmount.DropDownStyle = ComboBoxStyle.DropDownList
        cboNetQty.DropDownStyle = ComboBoxStyle.DropDownList

        ' Only controls tagged AMOUNT_TAG are scaled by AMOUNT_FACTOR. Controls tagged NUMERIC_TAG
        ' are copied as plain text.
        CType(numrl_maximum_order_quantity, Control).Tag = Constants.General.NUMERIC_TAG
        CType(numrl_maximum_order_value, Control).Tag = Constants.General.NUMERIC_TAG
        CType(numrl_approve_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_overnight_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(txtrl_risk_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_intraday_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_alert_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_balance_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_multiplier_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_collateral_percentage, Control).Tag = Constants.General.AMOUNT_TAG
        CType(txtrl_cash_balance_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_value_of_pledged_collateral, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_max_position_exposure_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(txtrl_unrealized_pl, Control).Tag = Constants.General.AMOUNT_TAG
        CType(txtrl_totalorderamount, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_net_position_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_net_amount_limit, Control).Tag = Constants.General.AMOUNT_TAG
        CType(numrl_cbottotalorderquantity, Control).Tag = Constants.General.NUMERIC_TAG
        ' These controls get the integer tags 0 to 11 instead of a type tag, so the amount tests
        ' never match them.
        CType(cboRLLanguages, Control).Tag = 0
        CType(rboNormal, Control).Tag = 1
        CType(rboRush, Control).Tag = 2
        CType(rboExpress, Control).Tag = 3
        CType(cboRLCHN, Control).Tag = 4
        CType(rboSaveComplete, Control).Tag = 5
        CType(chkGeneratePDF, Control).Tag = 6
        CType(chkEnforcedPDF, Control).Tag = 7
        CType(chkSignaturePDF, Control).Tag = 8
        CType(chkTemplatePDF, Control).Tag = 9
        CType(chkSentPDF, Control).Tag = 10
        CType(chkConfirmedPDF, Control).Tag = 11

        cmbrl_area_clearing.Visible = False
        blnSetLimitsFunction = True
        frmSearchUser = New Search.frmUserSearch
        ' Both search forms report through the same ReceiveSelectedItem handler, so it receives
        ' selections from either search.
        AddHandler frmSearchUser.SelectionFinished, AddressOf ReceiveSelectedItem
        frmSearchProfile = New Search.frmProfileSearch
        AddHandler frmSearchProfile.SelectionFinished, AddressOf ReceiveSelectedItem

        ' Runs after the search forms exist. SetControlsInGrid can only select exchange, market
        ' and duration entries once these combos are filled.
        SetupExchangeCombos(cmbRLExchange)
        SetupRiskTypeCombo()
        SetupDurationsCombo()

    End Sub
    Public Property GetCallerName() As String
        Get
            Return strcallername
        End Get
        Set(ByVal Value As String)
            strcallername = Value
        End Set
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' Copies the record into the form. It visits only the top-level controls, plus the text boxes
    ''' directly inside a panel. Combo values are collected during the loop and applied afterwards
    ''' in a fixed order: level-2 market, exchange, market, then transaction type. Enabling rules
    ''' for cboNetQty and cbotransactiontype come after that. A control whose name has fewer than
    ''' three characters cannot give a field name.
    ''' </summary>
    Private Sub SetControlsInGrid()
        Dim strStatus As String = ""
        Dim strType As String = ""
        Dim strUserLevel As String = ""
        Dim strExchange As String = ""
        Dim strMarket As String = ""
        Dim strNetQty As String = ""
        Dim strLevel2Mkt As String = ""
        Dim strTransactionType As String = ""

        Dim objControl As Control
        For Each objControl In MyBase.Controls
            ' The exact runtime type name is compared with the constant, so a class derived from
            ' the control type only matches if the constant names it.
            If objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                strStatus = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                If objControl.Tag = Constants.General.AMOUNT_TAG Then
                    ' Blank amounts are copied unchanged because CDbl cannot convert an empty
                    ' string. For example, if AMOUNT_FACTOR were 100, a stored 12345 would show as
                    ' 123.45.
                    If strStatus <> STR_EMPTY Then
                        objControl.Text = CStr(CDbl(rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))) / Constants.General.AMOUNT_FACTOR)
                    Else
                        objControl.Text = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                    End If
                Else
                    objControl.Text = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If
            End If

            If objControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                ' A blank date field leaves the picker at whatever value it already had.
                If rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3)) <> STR_EMPTY Then
                    CType(objControl, DateTimePicker).Value = CDate(rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3)))
                End If
            End If

            If objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                ' CheckCheckbox turns the stored value into the check state. FillMode writes
                ' TAG_YES or TAG_NO back.
                CheckCheckbox(objControl, rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3)))
            End If

            If objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                If objControl.Name.ToString = "cbotransactiontype" Then
                    strTransactionType = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If
                If objControl.Name.ToString = "cboNetQty" Then
                    strNetQty = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If
                If objControl.Name.ToString = "cboNetAmount" Then
                    ' cboNetAmount's field is treated as an exchange ID and cboTotalOrdAmt's as a
                    ' market ID. Both are resolved through _mnobjUtilClass after the loop.
                    strExchange = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If
                If objControl.Name.ToString = "cboTotalOrdAmt" Then
                    strMarket = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If
                If objControl.Name.ToString = "cbolevel2mkt" Then
                    ' A stored value is converted for display by AddToCombo. A blank one shows
                    ' AMT_TYPE_COMBO_DEFAULT_TEXT, which FillMode skips when saving.
                    If rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3)) <> STR_EMPTY Then
                        strLevel2Mkt = AddToCombo(rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3)))
                    Else
                        strLevel2Mkt = AMT_TYPE_COMBO_DEFAULT_TEXT
                    End If
                End If
            End If

            'If the control is a panel
            If objControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                'Then loop through all the controls on the panel
                Dim oControlOnPanel As Control
                ' Only one level of panel nesting is read, and only text boxes inside it. The
                ' amount rule is the same as for top-level text boxes.
                For Each oControlOnPanel In objControl.Controls
                    If oControlOnPanel.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                        strStatus = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, oControlOnPanel.Name.Substring(3))
                        If oControlOnPanel.Tag = Constants.General.AMOUNT_TAG Then
                            If strStatus <> STR_EMPTY Then
                                oControlOnPanel.Text = CStr(CDbl(rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, oControlOnPanel.Name.Substring(3))) / Constants.General.AMOUNT_FACTOR)
                            Else
                                oControlOnPanel.Text = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, oControlOnPanel.Name.Substring(3))
                            End If
                        Else
                            oControlOnPanel.Text = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, oControlOnPanel.Name.Substring(3))
                        End If
                    End If
                Next
            End If

            If objControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                ' The field name comes from whichever list box is found, but the values always go
                ' into lstSymbolSeries.
                Dim strTemp As String = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3))
                SetListBoxByCollection(strTemp, lstSymbolSeries)
            End If
        Next

        cbolevel2mkt.Text = strLevel2Mkt
        _mnobjUtilClass.SetExchangeId(cboNetAmount, strExchange)
        mblnMarketLoad = True
        ' SetMarketId must run before the market-based enabling below, because that check reads
        ' cboTotalOrdAmt.Text.
        _mnobjUtilClass.SetMarketId(cboTotalOrdAmt, strMarket)
        ' The transaction type is stored as the first three upper-cased letters of the item text,
        ' so the first item whose text starts with them is selected.
        If strTransactionType IsNot Nothing AndAlso strTransactionType <> STR_EMPTY Then
            ' Exit For keeps the first match. If no item matches, the current selection stays.
            For intIndex As Integer = 0 To cbotransactiontype.Items.Count - 1
                If cbotransactiontype.GetItemText(cbotransactiontype.Items(intIndex)).Trim.ToUpper.StartsWith(strTransactionType) Then
                    cbotransactiontype.SelectedIndex = intIndex
                    Exit For
                End If
            Next
        End If
        mblnMarketLoad = False

        ' The valid-till combo uses the fixed field name ValidTill instead of its control name.
        ' FillMode writes the same field.
        cboRLValidTill.Text = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, "ValidTill")

        strType = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, Constants.RightLimitBean.f_Type)
        strUserLevel = rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, Constants.RightLimitBean.f_UserLevel)

        ' The check box and radio buttons are only ever set here, never cleared. When neither
        ' level matches, they keep the state left by earlier clearing.
        If strType = Constants.General.SubScript Then chkSubScript.Checked = True
        If strUserLevel = Constants.General.LightUserLevel Then
            rboLight.Checked = True
        ElseIf strUserLevel = Constants.General.TraderLevel Then
            rboTrader.Checked = True
        End If
        ' The permissions field holds an integer that SetPermissions spreads over the controls in
        ' pnlPermissions. FillMode rebuilds it with GetPermissions.
        SetPermissions(pnlPermissions.Controls, CInt(rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, Constants.RightsLimits.RL_PERMISSIONS)))
        ' A market ID above MKT_CURRENCY_VALUE and up to MKT_ITP_VALUE disables both cboNetQty and
        ' cbotransactiontype. Any other market enables cboNetQty, and enables cbotransactiontype
        ' unless the market equals MKT_EQUITY_VALUE.
        If Convert.ToInt32(_mnobjUtilClass.GetMarketId(cboTotalOrdAmt.Text)) > Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE) And Convert.ToInt32(_mnobjUtilClass.GetMarketId(cboTotalOrdAmt.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE) Then
            cboNetQty.Enabled = False
            cbotransactiontype.Enabled = False
        Else
            cboNetQty.Enabled = True
            If Convert.ToInt32(_mnobjUtilClass.GetMarketId(cboTotalOrdAmt.Text)) <> Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE) Then
                cbotransactiontype.Enabled = True
            Else
                cbotransactiontype.Enabled = False
            End If
        End If
        ' A stored net quantity is a combo index, as FillMode writes it. Selecting it disables
        ' transaction type, overriding the market rule above. A stored -1 clears the selection. If
        ' there is no net quantity but there is a transaction type, net quantity is disabled
        ' instead, so only one of the two stays editable.
        If strNetQty IsNot Nothing Then
            If strNetQty <> STR_EMPTY Then
                cboNetQty.SelectedIndex = Convert.ToInt32(strNetQty)
                cbotransactiontype.Enabled = False
            Else
                If strTransactionType <> STR_EMPTY Then
                    cboNetQty.Enabled = False
                End If
            End If
        End If
        ' The stock picker gets the symbol only when one is present, so a blank symbol leaves
        ' ucStocks unchanged.
        If txtrl_symbol.Text.Trim <> STR_EMPTY Then
            ucStocks.Symbol = txtrl_symbol.Text.Trim
        End If
    End Sub

    ''' <summary>
    ''' Shows the text whose ID matches pstrValue, or the default arrstrCommInstType(0). For
    ''' example, with IDs {"0","5","7"} and texts {"A","B","C"}, the value "7" shows "C". "07"
    ''' passes the nonzero test but fails the string comparison, so it shows "A". A value CDbl
    ''' cannot parse throws; the exception is swallowed and Finally shows the default.
    ''' </summary>
    Public Overloads Sub SetCommInstTypeId(ByRef pcboCommInst As ComboBox, ByVal pstrValue As String)
        Dim strValue As String = arrstrCommInstType(0)
        Try
            If pstrValue IsNot Nothing AndAlso pstrValue.Trim.Length <> 0 AndAlso CDbl(pstrValue.Trim) <> 0 Then
                For intIndex As Integer = 0 To arrstrComminstTypeId.Length - 1
                    If pstrValue = arrstrComminstTypeId(intIndex).ToString Then
                        strValue = arrstrCommInstType(intIndex)
                        Exit For
                    End If
                Next
            Else
                ' Finally runs on this Exit Sub path as well, setting the same default text a
                ' second time.
                pcboCommInst.Text = strValue
                Exit Sub
            End If
        Catch ex As Exception
        Finally
            pcboCommInst.Text = strValue
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as SetCommInstTypeId, but pstrValue is compared with the texts themselves. A
    ''' match shows the string that was passed in; anything else shows arrstrCommInstType(0).
    ''' </summary>
    Public Overloads Sub SetProductId(ByRef pcboProduct As ComboBox, ByVal pstrValue As String)
        Dim strValue As String = arrstrCommInstType(0)
        Try
            If pstrValue IsNot Nothing AndAlso pstrValue.Trim.Length <> 0 AndAlso CDbl(pstrValue.Trim) <> 0 Then
                For intIndex As Integer = 0 To arrstrCommInstType.Length - 1
                    If pstrValue = arrstrCommInstType(intIndex).ToString Then
                        strValue = arrstrCommInstType(intIndex)
                        Exit For
                    End If
                Next
            Else
                pcboProduct.Text = strValue
                Exit Sub
            End If
        Catch ex As Exception
        Finally
            pcboProduct.Text = strValue
        End Try
    End Sub

    ''' <summary>
    ''' Copies the form back into the record, walking the same controls as SetControlsInGrid.
    ''' Permissions, type and user level are written after the loop. A blank combo text leaves that
    ''' field's earlier value in the record.
    ''' </summary>
    Private Sub FillMode()
        Dim oControl As Control

        For Each oControl In MyBase.Controls
            ' This runs once per control but writes the same value each time. A blank valid-till
            ' leaves the stored value unchanged.
            If cboRLValidTill.Text.Trim <> STR_EMPTY Then rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, "ValidTill", cboRLValidTill.Text.Trim)

            If oControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                If CStr(oControl.Tag) = Constants.General.AMOUNT_TAG Then
                    If oControl.Text.Trim.Length > 0 Then
                        ' Amounts are multiplied back by AMOUNT_FACTOR; with a factor of 100,
                        ' 123.45 would be stored as 12345.
                        rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), CStr(CDbl(oControl.Text.Trim) * Constants.General.AMOUNT_FACTOR))
                    Else
                        rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), oControl.Text.Trim)
                    End If
                Else
                    rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), oControl.Text.Trim)
                End If
            End If

            If oControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                ' Hidden pickers are skipped, so their field keeps whatever the record already
                ' held.
                If CType(oControl, DateTimePicker).Visible Then rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), CStr(CType(oControl, DateTimePicker).Value))
            End If

            If oControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                If CType(oControl, CheckBox).Checked Then
                    rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), TAG_YES)
                Else
                    rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), TAG_NO)
                End If
            End If

            If oControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                If oControl.Name.ToString = "cbotransactiontype" Then
                    If cbotransactiontype.Text.Trim <> STR_EMPTY Then
                        ' Stores the first three letters in upper case, which SetControlsInGrid
                        ' matches with StartsWith on load.
                        rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), cbotransactiontype.Text.Trim.Substring(0, 3).ToUpper)
                    End If
                End If
                If oControl.Name.ToString = "cboNetQty" Then
                    If cboNetQty.Text.Trim <> STR_EMPTY Then
                        ' The stored value is the text's position in arrstrCommInstType, or -1
                        ' when the text is not in it. SetControlsInGrid uses it directly as
                        ' cboNetQty.SelectedIndex, so the combo items must follow the array's
                        ' order.
                        rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), CStr(System.Array.IndexOf(arrstrCommInstType, cboNetQty.Text.Trim())))
                    End If
                End If

                If oControl.Name.ToString = "cboNetAmount" Then
                    If cboNetAmount.Text.Trim <> STR_EMPTY Then
                        ' The exchange and market combos store IDs resolved by _mnobjUtilClass,
                        ' not their display text.
                        rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), _mnobjUtilClass.GetExchangeId(cboNetAmount))
                    End If
                End If

                If oControl.Name.ToString = "cboTotalOrdAmt" Then
                    If cboTotalOrdAmt.Text.Trim <> STR_EMPTY Then
                        rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), _mnobjUtilClass.GetMarketId(cboTotalOrdAmt))
                    End If
                End If

                If oControl.Name.ToString = "cbolevel2mkt" Then
                    ' The placeholder AMT_TYPE_COMBO_DEFAULT_TEXT is never saved. Other text is
                    ' converted back by RemoveFromCombo, the counterpart of AddToCombo used on
                    ' load.
                    If cbolevel2mkt.Text.Trim <> AMT_TYPE_COMBO_DEFAULT_TEXT Then
                        If cbolevel2mkt.Text.Trim <> STR_EMPTY Then
                            rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), RemoveFromCombo(cbolevel2mkt.Text.Trim))
                        End If
                    End If
                End If
                If rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3)) IsNot Nothing Then
                    If rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3)).Trim.Length > 0 AndAlso rhRightsLimits.getFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3)).Trim = STR_EMPTY Then
                        rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), STR_EMPTY)
                    End If
                End If
            End If

            If oControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                Dim oControlOnPanel As Control
                For Each oControlOnPanel In oControl.Controls
                    If oControlOnPanel.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                        If CStr(oControlOnPanel.Tag) = Constants.General.AMOUNT_TAG Then
                            If oControlOnPanel.Text.Trim.Length > 0 Then
                                ' Unlike the top-level branch, this passes the product through
                                ' CDec, which rounds a Double to at most 15 significant digits
                                ' before it becomes text.
                                rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControlOnPanel.Name.ToString.Substring(3), CStr(CDec(CDbl(oControlOnPanel.Text) * Constants.General.AMOUNT_FACTOR)))
                            Else
                                rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControlOnPanel.Name.ToString.Substring(3), oControlOnPanel.Text.Trim)
                            End If
                        Else
                            rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControlOnPanel.Name.ToString.Substring(3), oControlOnPanel.Text.Trim)
                        End If
                    End If
                Next
            End If

            If oControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                ' Only the list box named cmbSymbolSeries is saved, under SymbolSeries, and its
                ' value is built from lstSymbolSeries by GetSession.
                If oControl.Name.ToString = "cmbSymbolSeries" Then
                    rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, oControl.Name.ToString.Substring(3), GetSession(lstSymbolSeries))
                End If
            End If
        Next oControl

        ' The permission controls are packed into one integer by GetPermissions, the reverse of
        ' SetPermissions on load.
        rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, Constants.RightsLimits.RL_PERMISSIONS, CStr(GetPermissions(pnlPermissions.Controls)))
        ' An unchecked subscript box stores LightUserLevel in the type field, and
        ' SetControlsInGrid only reacts to SubScript there.
        If chkSubScript.Checked Then
            rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, Constants.RightLimitBean.f_Type, Constants.General.SubScript)
        Else
            rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, Constants.RightLimitBean.f_Type, Constants.General.LightUserLevel)
        End If
        ' When neither radio button is checked, the user-level field keeps its earlier value.
        If rboLight.Checked Then
            rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, Constants.RightLimitBean.f_UserLevel, Constants.General.LightUserLevel)
        ElseIf rboTrader.Checked Then
            rhRightsLimits.setFieldByName(Constants.General.ROW_DATA_START, Constants.RightLimitBean.f_UserLevel, Constants.General.TraderLevel)
        End If

    End Sub

#End Region

End Class

' Runs a Windows form that builds and submits an exercise request for a single options contract.
' Setting Token calls Fill. Fill looks the contract up through BOLTDB, shows it in the contract
' selector and pre-fills the quantity: with the board lot for a new entry, or, when Modify is set,
' with the quantity and back-office id from the first data row of RecordHelper. Modify and
' RecordHelper must therefore be set before Token. The submit handler validates the entry and
' writes each value into EXFIELDVALUE at the same EXERCISE index as its name in EXFIELDNAME. It
' then posts both arrays to the add or edit URL and closes the form only when the server's first
' response field is zero.
Imports CommonDialog
Imports Constants

Public Class frmExercise
    Inherits GUI.cmpForm


    ' Members to be used For data 
    Private EXFIELDNAME() As String = New String((34)) {}
    ''' <summary>
    ''' Values for the same indices; Fill replaces this with a fresh array each time Token is set,
    ''' so each request starts with every slot Nothing and carries only what btnSubmit_Click writes.
    ''' </summary>
    Private EXFIELDVALUE() As String = New String((34)) {}
    Private Const EX_MAX_COLUMNS As Integer = 34

    Private _RecordHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Each member is an index into both field arrays, running 0 to 27; a new member needs a name
    ''' in SetupExerciseFields and a value in btnSubmit_Click.
    ''' </summary>
    Public Enum EXERCISE
        EXToken
        EXNSEToken
        EXBSEToken
        EXInstrumentName
        EXSymbol
        EXExpiryDate
        EXStrikePrice
        EXOptionType
        EXFlag
        EXQuantity
        EXExerciseType
        USBackOfficeId
        EXDirection
        EXSource
        EXDestination
        EXMarket
        EXAlphaChar
        EXTransactionCode
        EXActualApproverId
        EXExpectedApproverID
        EXApproverRemarks
        EXStatus
        EXRemarks
        EXExplNumber
        EXTimestamp1
        EXTimestamp2
        EXLogTime
        EXEntryDateTime
    End Enum

#Region " Public Members & Properties"

    Private _Token As Long
    ''' <summary>
    ''' The setter reloads the whole form through Fill on every assignment, even when the same value
    ''' is assigned again.
    ''' </summary>
    Public Property Token() As Long
        Get
            Return _Token
        End Get
        Set(ByVal Value As Long)
            _Token = Value
            Call Fill()
        End Set
    End Property


    Private _Modify As Boolean
    ''' <summary>
    ''' Read by Fill and btnSubmit_Click; assign it before Token, because Fill chooses between the
    ''' board lot and the stored record at the moment Token is set.
    ''' </summary>
    Public Property Modify() As Boolean
        Get
            Return _Modify
        End Get
        Set(ByVal Value As Boolean)
            _Modify = Value
        End Set
    End Property


    ''' <summary>
    ''' Read only when Modify is True, and then both Fill and btnSubmit_Click take fields from its
    ''' row General.ROW_DATA_START, so it must be set in that case.
    ''' </summary>
    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return _RecordHelper
        End Get
        Set(ByVal Value As RecordSplitter.RecordHelper)
            _RecordHelper = Value
        End Set
    End Property

#End Region


    Public Sub New()
        MyBase.New()

        '
        'This call is required by the Windows Form Designer.
        '
        InitializeComponent()
        SetupExerciseFields()

    End Sub


#Region "Private Functions for Exercise"

    ''' <summary>
    ''' Pairs every EXERCISE index with its server field name; the back-office id name comes from
    ''' UserBean, all others from ExerciseBean.
    ''' </summary>
    Private Sub SetupExerciseFields()


        EXFIELDNAME(EXERCISE.EXToken) = ExerciseBean.f_Token
        EXFIELDNAME(EXERCISE.EXNSEToken) = ExerciseBean.f_NseToken
        EXFIELDNAME(EXERCISE.EXBSEToken) = ExerciseBean.f_ZalvitroToken
        EXFIELDNAME(EXERCISE.EXInstrumentName) = ExerciseBean.f_InstrumentName
        EXFIELDNAME(EXERCISE.EXSymbol) = ExerciseBean.f_Symbol
        EXFIELDNAME(EXERCISE.EXExpiryDate) = ExerciseBean.f_ExpiryDate
        EXFIELDNAME(EXERCISE.EXStrikePrice) = ExerciseBean.f_StrikePrice
        EXFIELDNAME(EXERCISE.EXOptionType) = ExerciseBean.f_OptionType
        EXFIELDNAME(EXERCISE.EXFlag) = ExerciseBean.f_Flag
        EXFIELDNAME(EXERCISE.EXQuantity) = ExerciseBean.f_Quantity
        EXFIELDNAME(EXERCISE.EXExerciseType) = ExerciseBean.f_ExerciseType
        EXFIELDNAME(EXERCISE.USBackOfficeId) = UserBean.f_BackOfficeId
        EXFIELDNAME(EXERCISE.EXDirection) = ExerciseBean.f_Direction
        EXFIELDNAME(EXERCISE.EXSource) = ExerciseBean.f_Source
        EXFIELDNAME(EXERCISE.EXDestination) = ExerciseBean.f_Destination
        EXFIELDNAME(EXERCISE.EXMarket) = ExerciseBean.f_Market
        EXFIELDNAME(EXERCISE.EXAlphaChar) = ExerciseBean.f_AlphaChar
        EXFIELDNAME(EXERCISE.EXTransactionCode) = ExerciseBean.f_TransactionCode
        EXFIELDNAME(EXERCISE.EXActualApproverId) = ExerciseBean.f_ActualApproverId
        EXFIELDNAME(EXERCISE.EXExpectedApproverID) = ExerciseBean.f_ExpectedApproverId
        EXFIELDNAME(EXERCISE.EXApproverRemarks) = ExerciseBean.f_ApproverRemarks
        EXFIELDNAME(EXERCISE.EXStatus) = ExerciseBean.f_Status
        EXFIELDNAME(EXERCISE.EXRemarks) = ExerciseBean.f_Remarks
        EXFIELDNAME(EXERCISE.EXExplNumber) = ExerciseBean.f_ExpInumber
        EXFIELDNAME(EXERCISE.EXTimestamp1) = ExerciseBean.f_Timestamp1
        EXFIELDNAME(EXERCISE.EXTimestamp2) = ExerciseBean.f_Timestamp2
        EXFIELDNAME(EXERCISE.EXLogTime) = ExerciseBean.f_LogTime
        EXFIELDNAME(EXERCISE.EXEntryDateTime) = ExerciseBean.f_EntryDatetime

    End Sub

    Private Sub frmExercise_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackofficeId.LoginDetails = HelperModule._LoginDetails
    End Sub

    Private Sub Fill()
        ' Clears any values left from an earlier token before the form is refilled.
        EXFIELDVALUE = New String(34) {}
        Dim _ExScript As Utilities.ContractBase
        Dim _TheStrikePriceSelected As String = ""
        ctlContractSelector.BackColor = Me.BackColor

        ' cboEXFlag receives the single item "Exercise" and cboEXExerciseType the single item
        ' General.FLAG_LONG; both lists are rebuilt on every Fill, so index 0 is always valid.
        Call FillExerciseType(cboEXFlag)
        Call FillExerciseFlag(cboEXExerciseType)
        cboEXFlag.SelectedIndex = 0
        cboEXExerciseType.SelectedIndex = 0


        ' A Long compared with Nothing compares with 0, so only a positive token is looked up;
        ' zero or a negative token shows SELECTEXERCISE and disables submit.
        If _Token > Nothing Then

            _ExScript = CType(BOLTDB.GetScript(Integer.Parse(General.EX_NSE_VALUE), _Token, Integer.Parse(General.MKT_DERIVATIVE_VALUE)), Utilities.ContractBase)
            ' Only instruments whose name starts with FixedStrings.OPTIONS are loaded; any other
            ' contract gets the same error and disabled submit as a missing token.
            If _ExScript.InstrumentName.StartsWith(FixedStrings.OPTIONS) Then

                ctlContractSelector.SetExchangeMarket(_ExScript.ExchangeId, _ExScript.MarketId, "")
                ctlContractSelector.InstrumentName = _ExScript.InstrumentName
                ctlContractSelector.Symbol = _ExScript.Symbol

                ctlContractSelector.ExpiryDates = BOLTDB.FetchScriptExpiryDates(General.EX_NSE_VALUE, "")

                ctlContractSelector.ExpiryDate = BOLTDB.GetStringExpiryDate(CInt(General.EX_NSE_VALUE), _ExScript.ExpiryDate, _ExScript.MarketId)

                _TheStrikePriceSelected = _ExScript.StrikePrice
                ' The strike is divided by 100 for display only when it is neither empty nor
                ' General.UNDEFINED; the string is implicitly converted, so "250000" becomes 2500
                ' and is stored back as "2500".
                If ((_TheStrikePriceSelected <> "") And (_TheStrikePriceSelected <> General.UNDEFINED)) Then
                    _TheStrikePriceSelected = _TheStrikePriceSelected / 100
                End If
                ctlContractSelector.DisplayStrikePrice = _TheStrikePriceSelected
                ctlContractSelector.OptionType = _ExScript.OptionType
                ' A new entry defaults to one board lot; a modify restores the saved quantity and
                ' back-office id and locks the contract selector so the contract cannot change.
                If Not _Modify Then
                    txtEXQuantity.Text = (_ExScript.BoardLotQuantity)
                Else
                    txtEXQuantity.Text = _RecordHelper.getFieldByName(General.ROW_DATA_START, ExerciseBean.f_Quantity)
                    ctlBackofficeId.SetTxtBackOfficeId = _RecordHelper.getFieldByName(General.ROW_DATA_START, UserBean.f_BackOfficeId)
                    ctlContractSelector.Enabled = False
                End If
            Else
                MyMessage.Show(SELECTEXERCISE, HelperModule._Provider, Me.Text, CustomDialogIcons.xcIcon_ERROR)
                btnSubmit.Enabled = False
            End If
        Else
            MyMessage.Show(SELECTEXERCISE, HelperModule._Provider, Me.Text, CustomDialogIcons.xcIcon_ERROR)
            btnSubmit.Enabled = False
        End If

    End Sub

    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim _ExScript As Utilities.ContractBase
        ' Returns Nothing when the selector does not hold a valid contract; that case and a
        ' non-options instrument both end in SELECT_VALID_EXERCISE.
        _ExScript = HelperModule.ValidateAndFillExScript(ctlContractSelector, CInt(General.EX_NSE_VALUE))
        If _ExScript IsNot Nothing Then
            If _ExScript.InstrumentName.StartsWith(FixedStrings.OPTIONS) Then
                ' ValidateVolume is called here with 999999999 and 1 as its numeric arguments; any
                ' result other than ALL_VALIDATION_OK is appended to QUANTITY_INVALID and shown.
                Dim _QuantityErrMessage As String = Utilities.UtilityValidateChar.ValidateVolume(txtEXQuantity.Text, 999999999, 1, 0, False)
                If Not _QuantityErrMessage = FixedStrings.ALL_VALIDATION_OK Then
                    MyMessage.Show(FixedStrings.QUANTITY_INVALID & _QuantityErrMessage, HelperModule._Provider, Me.Text, CustomDialogIcons.xcIcon_ERROR)
                    txtEXQuantity.Focus()
                    Exit Sub
                End If
                ' The text is implicitly converted for Mod; with a board lot of 50, a quantity of
                ' 125 leaves 25 and is rejected, while 150 leaves 0 and passes.
                If Not ((txtEXQuantity.Text Mod _ExScript.BoardLotQuantity) = 0) Then
                    MyMessage.Show(FixedStrings.ENTER_MULTIPLES_OF & _ExScript.BoardLotQuantity, HelperModule._Provider, Me.Text, CustomDialogIcons.xcIcon_ERROR)
                    txtEXQuantity.Focus()
                    Exit Sub
                End If
                ' A blank or whitespace-only back-office id is rejected before any field is
                ' written.
                If ctlBackofficeId.SubUserBackOfficeId.Trim().Length = 0 Then
                    MyMessage.Show(FixedStrings.INVALID_BACKOFFICEID, HelperModule._Provider, Me.Text, CustomDialogIcons.xcIcon_ERROR)
                    ctlBackofficeId.Focus()
                    Exit Sub
                End If

                ' The contract Id and the exchange Token go to separate slots; the other exchange
                ' token slot is always General.UNDEFINED.
                EXFIELDVALUE(EXERCISE.EXToken) = _ExScript.Id
                EXFIELDVALUE(EXERCISE.EXNSEToken) = _ExScript.Token
                EXFIELDVALUE(EXERCISE.EXBSEToken) = General.UNDEFINED
                EXFIELDVALUE(EXERCISE.EXInstrumentName) = _ExScript.InstrumentName
                EXFIELDVALUE(EXERCISE.EXSymbol) = _ExScript.Symbol
                EXFIELDVALUE(EXERCISE.EXExpiryDate) = _ExScript.ExpiryDate
                ' The strike that is sent comes from GetActualStrikePrice on the raw strike and
                ' market id, not from the divided display value set in Fill.
                EXFIELDVALUE(EXERCISE.EXStrikePrice) = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(_ExScript.StrikePrice, _ExScript.MarketId)
                EXFIELDVALUE(EXERCISE.EXOptionType) = _ExScript.OptionType
                ' SelectedIndex is 0-based but the flag that is sent is 1-based; with the single
                ' item, it is always "1".
                EXFIELDVALUE(EXERCISE.EXFlag) = CStr(cboEXFlag.SelectedIndex + 1)


                EXFIELDVALUE(EXERCISE.EXQuantity) = txtEXQuantity.Text
                ' The trimmed text of the selected item decides: a match with General.AUTOMATIC
                ' sends AUTOMATIC_VALUE, anything else sends MANUAL_VALUE.
                If cboEXExerciseType.SelectedItem.Trim.Equals(General.AUTOMATIC) Then
                    EXFIELDVALUE(EXERCISE.EXExerciseType) = General.AUTOMATIC_VALUE
                Else
                    EXFIELDVALUE(EXERCISE.EXExerciseType) = General.MANUAL_VALUE
                End If

                EXFIELDVALUE(EXERCISE.USBackOfficeId) = ctlBackofficeId.SubUserBackOfficeId

                ' Direction, source, destination and market are the same constants on every
                ' request, whatever the user enters.
                EXFIELDVALUE(EXERCISE.EXDirection) = General.AUTOMATIC_VALUE
                EXFIELDVALUE(EXERCISE.EXSource) = General.MOBILE_TYPE
                EXFIELDVALUE(EXERCISE.EXDestination) = General.EBROKER_DEST

                EXFIELDVALUE(EXERCISE.EXMarket) = General.MKT_DERIVATIVE_VALUE
                ' Takes the first two characters of the symbol; a symbol shorter than that makes
                ' Substring throw here, outside the Try below.
                EXFIELDVALUE(EXERCISE.EXAlphaChar) = ctlContractSelector.Symbol.Substring(0, 2)

                Dim _URL As String
                ' A modify sends one transaction code to the edit URL and copies remarks, the
                ' ExpInumber field, both timestamps, log time and entry time from the stored row.
                ' A new entry sends the other code to the add URL and leaves those slots Nothing.
                If (_Modify) Then
                    EXFIELDVALUE(EXERCISE.EXTransactionCode) = CInt(4005)
                    EXFIELDVALUE(EXERCISE.EXRemarks) = _RecordHelper.getFieldByName(General.ROW_DATA_START, ExerciseBean.f_Remarks)
                    EXFIELDVALUE(EXERCISE.EXExplNumber) = _RecordHelper.getFieldByName(General.ROW_DATA_START, ExerciseBean.f_ExpInumber)
                    EXFIELDVALUE(EXERCISE.EXTimestamp1) = _RecordHelper.getFieldByName(General.ROW_DATA_START, ExerciseBean.f_Timestamp1)
                    EXFIELDVALUE(EXERCISE.EXTimestamp2) = _RecordHelper.getFieldByName(General.ROW_DATA_START, ExerciseBean.f_Timestamp2)
                    EXFIELDVALUE(EXERCISE.EXLogTime) = _RecordHelper.getFieldByName(General.ROW_DATA_START, ExerciseBean.f_LogTime)
                    EXFIELDVALUE(EXERCISE.EXEntryDateTime) = _RecordHelper.getFieldByName(General.ROW_DATA_START, ExerciseBean.f_EntryDatetime)
                    _URL = OrderConstants.URL_EDIT_EXERCISE

                Else
                    EXFIELDVALUE(EXERCISE.EXTransactionCode) = CInt(4000)
                    _URL = OrderConstants.URL_ADD_EXERCISE
                End If
                ' Approver ids and status are always 1 and approver remarks always
                ' FixedStrings.EHSIGNORE, for adds and edits alike.
                EXFIELDVALUE(EXERCISE.EXActualApproverId) = CInt(1)
                EXFIELDVALUE(EXERCISE.EXExpectedApproverID) = CInt(1)
                EXFIELDVALUE(EXERCISE.EXApproverRemarks) = FixedStrings.EHSIGNORE
                EXFIELDVALUE(EXERCISE.EXStatus) = CInt(1)

                'sending new request to submit the order
                Me.Cursor = Cursors.WaitCursor

                Dim strResponse As String
                Try

                    ' The name and value arrays are posted together; a failed request, or a
                    ' non-numeric first response field reaching CInt, lands in the Catch and shows
                    ' the exception text.
                    strResponse = HelperModule.SendHTTPRequest(_URL, EXFIELDNAME, EXFIELDVALUE, False, Nothing, False, "")
                    'Processing the message that has been got from the EBroker server

                    Dim _StringSplitter As New RecordSplitter.RecordHelper(strResponse)
                    ' The first field of the first row is used as a Boolean: nonzero keeps the
                    ' form open and shows the second field as a warning, zero means success and
                    ' closes the form.
                    If CInt(_StringSplitter.getField(0, 0)) Then
                        Me.Cursor = Cursors.Default
                        MyMessage.Show(_StringSplitter.getField(0, 1), HelperModule._Provider, Me.Text, CustomDialogIcons.xcIcon_WARNING)

                    Else
                        Me.Cursor = Cursors.Default
                        Me.Close()
                    End If
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(ex.Message, HelperModule._Provider, Me.Text, CustomDialogIcons.xcIcon_ERROR)
                End Try
                ' Restores the cursor on every path that reaches here, including after Close.
                Me.Cursor = Cursors.Default
            Else
                MyMessage.Show(SELECT_VALID_EXERCISE, HelperModule._Provider, Me.Text, CustomDialogIcons.xcIcon_ERROR)
            End If
        Else
            MyMessage.Show(SELECT_VALID_EXERCISE, HelperModule._Provider, Me.Text, CustomDialogIcons.xcIcon_ERROR)
        End If


    End Sub

#End Region

#Region "Private Portions for Combo Boxes"

    ''' <summary>
    ''' Clears the combo before adding, so calling Fill repeatedly never duplicates items.
    ''' </summary>
    Private Shared Sub FillExerciseType(ByRef objInstruments As GUI.cmpCombobox)

        objInstruments.Items.Clear()
        objInstruments.Items.Add("Exercise")

    End Sub


    ''' <summary>
    ''' Leaves the combo with exactly one item, General.FLAG_LONG, which btnSubmit_Click later
    ''' compares against General.AUTOMATIC.
    ''' </summary>
    Private Shared Sub FillExerciseFlag(ByRef objInstruments As GUI.cmpCombobox)

        objInstruments.Items.Clear()
        objInstruments.Items.Add(General.FLAG_LONG)
    End Sub

#End Region

End Class

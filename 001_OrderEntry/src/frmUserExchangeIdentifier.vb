' Maintains user exchange identifier records: a user is picked through a separate search form,
' matching records are listed from the server, and one can be added, edited or deleted. The
' NnfExchangeId is built by joining the pincode, BrCode, terminal, program code and vendor code
' text boxes in an order set by the selected exchange, and is split back into those boxes when a
' record is loaded for editing. m_objRecord holds the record loaded by btnEdit_Click; while it is
' set, Save sends an edit request instead of an add request, and Find, Add and Cancel clear it.
' EditMode switches the buttons between the search state and the edit state. While the form is
' open, a timer flips a label's colour every half second.
#Region "Imports"

Imports CommonDialog
Imports MiteVia

#End Region ' Imports

Public Class frmUserExchangeIdentifier

#Region "Enums"

    ''' <summary>
    ''' Positions in m_SearchParams and m_SearchValues that btnFind_Click fills, so each parameter
    ''' name sits at the same index as its value. The members run from 0 to 6 and SIZE is 7.
    ''' </summary>
    Enum SearchParameters
        LoginID = 0
        BrokerID
        TraderID
        Exchange
        Segment
        Market
        ExchangerIdentifierID

        SIZE
    End Enum

    ''' <summary>
    ''' Positions 0 to 6 in the field and value arrays that btnSave_Click fills for an add request.
    ''' SIZE is 7.
    ''' </summary>
    Enum ExchangeParameters
        UserId = 0
        Exchange
        Market
        Segment
        NnfExchangeId
        TraderId
        BrokerId

        SIZE
    End Enum

    ''' <summary>
    ''' These widths add up to 17 (6 + 4 + 3 + 1 + 3), which is the length of a ZALVITRO or USE id
    ''' with a 3-character vendor code, as split in GetNnfExchangeIdFromUI.
    ''' </summary>
    Private Enum NnfFieldLength
        Pincode = 6
        BrCode = 4
        VenderCode = 3
        PrgCode = 1
        TerminalId = 3
    End Enum

#End Region ' Enums

#Region "Private Data"

#Region "Form Data"

    ''' <summary>
    ''' A single search form is created with this form and reused on every click. Load wires its
    ''' SelectionFinished event to OnSearchFinished.
    ''' </summary>
    Private m_UserSearch As Search.frmUserSearch = New Search.frmUserSearch()

#End Region ' Form Data

#Region "Search Screen Data"

    ''' <summary>
    ''' Both arrays are filled only by btnFind_Click and are sent together, so a name and its value
    ''' must share an index.
    ''' </summary>
    Private m_SearchParams(9) As String  ' Holds ParamNames for WebRequest
    Private m_SearchValues(9) As String  ' Holds ParamValues for WebRequest

#End Region ' Search Screen Data

#Region "Recordhelper member"

    ''' <summary>
    ''' Holds the pre-edit response for the record being edited. Its column-name row and first data
    ''' row are sent back on Save. While it is not Nothing, Save takes the edit branch.
    ''' </summary>
    Private m_objRecord As RecordSplitter.RecordHelper

#End Region ' Recordhelper member

    ''' <summary>
    ''' Set once in Load from the application settings. It stays False if the read fails, and it
    ''' decides the ZALVITRO vendor code in cmbMarket_SelectedIndexChanged.
    ''' </summary>
    Private checkZALVITROCodes As Boolean

    ''' <summary>
    ''' Started in Load, stopped by btnClose, and stopped and disposed in FormClosed.
    ''' </summary>
    Private tmrDateTime As System.Windows.Forms.Timer = New System.Windows.Forms.Timer()

#End Region ' Private Data

#Region "Constructor"

    Public Sub New()

        InitializeComponent()

    End Sub

#End Region ' Constructor

#Region "Task Handlers"

    ''' <summary>
    ''' Search User Button Click
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks></remarks>
    Private Sub btnSearchBroker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click

        ' Single selection matches OnSearchFinished, which reads only the first user returned.
        m_UserSearch.MultiSelect = False
        ' Clears results from any earlier search, because the same search form instance is reused.
        m_UserSearch.Clear()
        ' When isMDI is set, the search form becomes a child of the same MDI parent as this form.
        If isMDI Then
            m_UserSearch.MdiParent = Me.MdiParent
        End If
        ' Show is modeless, so this method returns at once. The chosen user arrives later through
        ' SelectionFinished.
        m_UserSearch.Show()

    End Sub

    ''' <summary>
    ''' Event handler that fires when the ok / cancel button on the search screen is pressed
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="Search.UserSearchEventArgs">UserSearchEventArgs<see> instance containing the event data.</param>
    ''' <remarks></remarks>
    Private Sub OnSearchFinished(ByVal sender As System.Object, ByVal e As Search.UserSearchEventArgs)
        ' A cancelled search can arrive with no event data or no users. In that case txtUserId
        ' keeps its current text and only the closing steps below run.
        If Not e Is Nothing Then

            If Not e.Users Is Nothing Then

                Dim Users As Collection = e.Users

                ' A VB Collection is indexed from 1, so Users(1) below is the first and only
                ' selected user.
                If Users.Count > 0 Then

                    'MultiSelect = False, So only one User may be selected at a time

                    Dim User As Search.SearchedUser = CType(Users(1), Search.SearchedUser)
                    txtUserId.Text = User.LoginId
                End If
            End If
        End If
        ' sender is typed Object, so FormClosed is resolved late-bound at run time on whatever
        ' object raised the event.
        If Not sender Is Nothing Then
            sender.FormClosed()
        End If
        ' Makes this form visible again once the search has finished, whether or not a user was
        ' chosen.
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' handle Form Load event.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks></remarks>
    Private Sub frmUserExchangeIdentifier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Allow Only Numeric in the Text Boxes
        AddHandler txtPincode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtBrCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTerminalID.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPrgCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' Wired here and not in the constructor, so selections are handled once the form has
        ' loaded. Each form instance loads once, so the handler is added once.
        AddHandler m_UserSearch.SelectionFinished, AddressOf OnSearchFinished

        Dim objAppSettingsReader As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader()
        Try
            ' If the setting is missing or not a Boolean, the failure is logged and checkZALVITROCodes
            ' stays False.
            checkZALVITROCodes = CType(objAppSettingsReader.GetValue("ZALVITROCodes", GetType(System.Boolean)), Boolean)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("ZALVITROCodes not defined correctly:" & ex.Message)
        End Try

        ' The combos are filled before the default exchange is set. If SetExchangeId changes the
        ' selection, cmbExchange_SelectedIndexChanged runs and presets the vendor code, the
        ' program code and the BrCode MaxLength.
        UtilityEMS.FillExchangeCombo(cmbExchange, True)
        UtilityEMS.FillMarketCombo(cmbMarket, True)
        UtilityEMS.FillSegmentCombo(cmbSegment, True, False)
        UtilityEMS.SetExchangeId(cmbExchange, UtilityEMS.GetExchangeId(DefaultExchange))
        ctlExchangeIdentifier.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USEREXCHANGEIDENTIFIER

        ' No record is loaded at start, so the first Save takes the add branch.
        m_objRecord = Nothing
        txtUserId.Focus()
        Try
            ' A ResizeForm failure is swallowed so that the rest of Load, including the timer
            ' setup, still runs.
            ResizeForm(Me.pnlSearch, 8.25)
        Catch ex As Exception

        End Try

        ' Timer Control
        tmrDateTime.Interval = 500
        ' With the 500 ms interval, the label changes colour twice a second until the timer is
        ' stopped.
        AddHandler tmrDateTime.Tick, AddressOf tmrDateTime_Tick
        tmrDateTime.Start()

    End Sub

    ''' <summary>
    ''' Event to blink Label fired when Time Elapsed
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks></remarks>
    Private Sub tmrDateTime_Tick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Blink Time Elapsed
        CmpLabel1.SkipForeColorOverride = True
        ' Flips between White and Red. A label that starts in any other colour turns White on the
        ' first tick and then alternates.
        If CmpLabel1.ForeColor = Color.White Then
            CmpLabel1.ForeColor = Color.Red
        Else
            CmpLabel1.ForeColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Handles the Click event of the Save button.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks>Validates the input, then edits the loaded record or adds a new one.</remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Ten slots, indices 0 to 9. The add branch fills 0 to 6 by ExchangeParameters. The edit
        ' branch replaces both arrays with rows taken from the loaded record.
        Dim strFields(9) As String
        Dim strValues(9) As String
        Dim m_retVal As String
        Dim splitdata() As String
        Dim exchangeId As String
        Dim segmentId As String
        Dim marketId As String
        ' The ids are read once at the start. The program-code check uses exchangeId, and the add
        ' request sends all three ids.
        exchangeId = UtilityEMS.GetExchangeId(cmbExchange)
        marketId = UtilityEMS.GetMarketId(cmbMarket)
        segmentId = UtilityEMS.GetSegmentId(cmbSegment)

        ' Checks run in this order: user, broker, trader, pincode, BrCode, terminal, program code.
        ' The first failure shows its message, focuses its field and returns before any server
        ' call.
        If txtUserId.Text = Constants.General.NONE Then
            MyMessage.Show(Constants.UserExchangeIdentifier.SELECT_VENDORCODE_MESSAGE, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
            txtUserId.Select()
            Exit Sub
        End If
        If txtBrokerId.Text = Constants.General.NONE Then
            MyMessage.Show(Constants.UserExchangeIdentifier.SELECT_BROKER_MESSAGE, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
            txtBrokerId.Select()
            Exit Sub
        End If
        If txtTraderID.Text = Constants.General.NONE Then
            MyMessage.Show(Constants.UserExchangeIdentifier.SELECT_TRADER_MESSAGE, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
            txtTraderID.Select()
            Exit Sub
        End If

        ' The pincode must be at least 6 characters. For example, "12345" passes the empty check
        ' but fails the length check.
        If txtPincode.Text = Constants.General.NONE Then
            MyMessage.Show(Constants.UserExchangeIdentifier.PINCODE_EMPTY, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
            txtPincode.Select()
            Exit Sub

        ElseIf txtPincode.Text.Length < 6 Then
            MyMessage.Show(Constants.UserExchangeIdentifier.PINCODE_MINIMUM_LENGTH, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
            txtPincode.Select()
            Exit Sub
        End If

        ' An empty BrCode is rejected before the length rules below, so the length rules see only
        ' non-empty text.
        If txtBrCode.Text = Constants.General.NONE Then
            MyMessage.Show(Constants.UserExchangeIdentifier.BRCODE_EMPTY, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
            txtBrCode.Select()
            Exit Sub
        End If
        ' BrCode length is tied to the exchange: exactly 4 digits for ZALVITRO and USE, and fewer than
        ' 4 for every other exchange.
        If txtBrCode.Text.Length < 4 Then
            If cmbExchange.Text = Constants.General.EX_ZALVITRO OrElse cmbExchange.Text = Constants.General.EX_USE Then
                MyMessage.Show(Constants.UserExchangeIdentifier.MIN_VALUE_FOR_ZALVITRO_BROKER, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
                txtBrCode.Select()
                Exit Sub
            End If
        ElseIf txtBrCode.Text.Length = 4 Then
            If cmbExchange.Text <> Constants.General.EX_ZALVITRO AndAlso cmbExchange.Text <> Constants.General.EX_USE Then
                MyMessage.Show(Constants.UserExchangeIdentifier.NO_4_DIGIT_FOR_OTHER_EXC, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
                txtBrCode.Select()
                Exit Sub
            End If
        End If
        ' The terminal id needs at least 3 characters. The program-code check in the Else branch
        ' runs only after the terminal id passes.
        If txtTerminalID.Text = Constants.General.NONE Then
            MyMessage.Show(Constants.UserExchangeIdentifier.PROGRAMCODE_EMPTY, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
            txtTerminalID.Select()
            Exit Sub
        ElseIf txtTerminalID.Text.Length < 3 Then
            MyMessage.Show(Constants.UserExchangeIdentifier.MINIMUM_DIGIT_FOR_PROGRAM_CODE, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
            txtTerminalID.Select()
            Exit Sub
        Else
            ' The program code is required for every exchange except the one whose id equals
            ' EX_NCDEX_VALUE. The NCDEX layout built in GetNnfExchangeIdFromUI puts ZERO_STR in
            ' place of a program code.
            If exchangeId <> Constants.General.EX_NCDEX_VALUE Then
                If txtPrgCode.Text = Constants.General.NONE Then
                    MyMessage.Show(Constants.UserExchangeIdentifier.VENDOR_NEEDS_PRG_CODE, gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
                    txtPrgCode.Select()
                    Exit Sub
                End If
            End If
        End If


        ' A loaded record means edit, and no record means add.
        If Not m_objRecord Is Nothing Then

            'Edit

            Try

                Try

                    ' Must run before the rows are read. It writes the current UI values into the
                    ' record's data row, so the values row read next carries the edits.
                    ResetExchangeException()

                    ' The column-name row becomes the field list and the first data row becomes
                    ' the values. The edit therefore sends every column of the record, not only
                    ' the seven used by an add.
                    strFields = CType(m_objRecord.getRecord(Constants.General.ROW_COLUMN_NAME), String())
                    strValues = CType(m_objRecord.getRecord(Constants.General.ROW_DATA_START), String())

                    ' ReDim Preserve allocates new arrays of column count + 3 elements and copies
                    ' the old entries in. With 8 columns, each array gets 11 elements, and indices
                    ' 8 to 10 stay Nothing. The record's own rows are not resized.
                    ReDim Preserve strFields(m_objRecord.getRecord(Constants.General.ROW_COLUMN_NAME).Length + 2)
                    ReDim Preserve strValues(m_objRecord.getRecord(Constants.General.ROW_COLUMN_NAME).Length + 2)

                    m_retVal = GetDataFromServer(Constants.UserConstants.URL_EDIT_EXCHANGEIDENTIFIER, strFields, strValues, False, Nothing, False, Constants.General.NONE)

                    ' The server replies as flag|message. A reply with no "|" has no splitdata(1),
                    ' and the resulting exception is caught below and shown as an error.
                    splitdata = m_retVal.Split(New Char() {"|"c})

                    If splitdata(0) = Constants.General.SUCCESS_FLAG Then
                        MyMessage.Show(splitdata(1), gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
                    Else
                        MyMessage.Show(splitdata(1), gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
                    End If

                    ' Runs whatever the flag was. btnFind_Click also sets m_objRecord to Nothing,
                    ' so the next Save starts as an add.
                    ClearData()
                    btnFind_Click(sender, e)


                Catch ex As Exception
                    'error in updating

                    MyMessage.Show(ex.Message, gstrMyTitle, MyBase.Text, CustomDialogIcons.Error)
                End Try

            Finally

                ' The Finally block returns the buttons to search mode whether the request
                ' succeeded, reported a failure or threw.
                EditMode(False)
            End Try

        Else

            'Create

            strFields(ExchangeParameters.UserId) = Constants.UserExchangeIdentifier.f_UserId
            ' The add request sends seven named fields at the ExchangeParameters positions. Slots
            ' 7 to 9 of both arrays are never set.
            strValues(ExchangeParameters.UserId) = txtUserId.Text

            strFields(ExchangeParameters.Exchange) = Constants.UserExchangeIdentifier.f_Exchange
            strValues(ExchangeParameters.Exchange) = exchangeId

            strFields(ExchangeParameters.Market) = Constants.UserExchangeIdentifier.f_Market
            strValues(ExchangeParameters.Market) = marketId

            strFields(ExchangeParameters.Segment) = Constants.UserExchangeIdentifier.f_Segment
            strValues(ExchangeParameters.Segment) = segmentId

            strFields(ExchangeParameters.NnfExchangeId) = Constants.UserExchangeIdentifier.f_NnfExchangeId
            ' Built from the current text boxes in the layout of the selected exchange. See
            ' GetNnfExchangeIdFromUI.
            strValues(ExchangeParameters.NnfExchangeId) = GetNnfExchangeIdFromUI(True)

            strFields(ExchangeParameters.TraderId) = Constants.UserExchangeIdentifier.f_TraderId
            strValues(ExchangeParameters.TraderId) = txtTraderID.Text

            strFields(ExchangeParameters.BrokerId) = Constants.UserExchangeIdentifier.f_BrokerId
            strValues(ExchangeParameters.BrokerId) = txtBrokerId.Text

            Try

                Try
                    ' The reply uses the same flag|message format as the edit branch. Here a
                    ' non-success flag is shown with the Error icon.
                    m_retVal = GetDataFromServer(Constants.UserConstants.URL_ADD_EXCHANGEIDENTIFIER, strFields, strValues, False, Nothing, False, Constants.General.NONE)

                    splitdata = m_retVal.Split(New Char() {"|"c})

                    If splitdata(0) = Constants.General.SUCCESS_FLAG Then
                        MyMessage.Show(splitdata(1), gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
                    Else
                        MyMessage.Show(splitdata(1), gstrMyTitle, MyBase.Text, CustomDialogIcons.Error)
                    End If

                    ClearData()
                    btnFind_Click(sender, e)


                Catch ex As Exception
                    'error in adding
                    MyMessage.Show(ex.Message, gstrMyTitle, MyBase.Text, CustomDialogIcons.Error)
                End Try

            Finally

                EditMode(False)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' txtUserId and txtVenderCode are not cleared, so the selected user stays for the next search
    ''' or add.
    ''' </summary>
    Private Sub ClearData()
        txtBrokerId.Text = Constants.General.NONE
        txtTraderID.Text = Constants.General.NONE
        txtPincode.Text = Constants.General.NONE
        txtBrCode.Text = Constants.General.NONE
        txtTerminalID.Text = Constants.General.NONE
        txtPrgCode.Text = Constants.General.NONE

        ' The combos are reset after the text boxes. If index 0 is a different exchange,
        ' cmbExchange_SelectedIndexChanged refills the vendor and program codes that were just
        ' cleared, and clears BrCode again.
        cmbExchange.SelectedIndex = 0
        cmbSegment.SelectedIndex = 0
        cmbMarket.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Handles the Click event of the btnFind control. For fetching records
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks></remarks>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            ' Drops any loaded record, so a Save after a search always adds.
            m_objRecord = Nothing

            ctlExchangeIdentifier.Clear()


            'login
            m_SearchParams(SearchParameters.LoginID) = Constants.UserConstants.PARAMUSERLOGINID
            ' Text filters are trimmed. An empty box sends an empty value for that parameter.
            m_SearchValues(SearchParameters.LoginID) = txtUserId.Text.Trim()

            'broker
            m_SearchParams(SearchParameters.BrokerID) = Constants.UserConstants.PARAMUSEREXCHANGEBRID
            m_SearchValues(SearchParameters.BrokerID) = txtBrokerId.Text.Trim()

            'trader
            m_SearchParams(SearchParameters.TraderID) = Constants.UserConstants.PARAMUSEREXCHANGETRADERID
            m_SearchValues(SearchParameters.TraderID) = txtTraderID.Text.Trim()

            m_SearchParams(SearchParameters.Exchange) = Constants.UserConstants.PARAMUSEREXCHANGE
            Dim exchangeId As String = UtilityEMS.GetExchangeId(cmbExchange)
            ' An ALL or empty exchange is sent as NONE rather than as the ALL id. Market and
            ' segment below follow the same rule.
            If (Not (exchangeId.Equals(Constants.General.ALL))) AndAlso exchangeId <> Constants.General.NONE Then
                m_SearchValues(SearchParameters.Exchange) = exchangeId
            Else
                m_SearchValues(SearchParameters.Exchange) = Constants.General.NONE
            End If

            m_SearchParams(SearchParameters.Market) = Constants.UserConstants.PARAMUSERMARKET
            Dim marketId As String = UtilityEMS.GetMarketId(cmbMarket)
            If (Not (marketId.Equals(Constants.General.ALL))) AndAlso marketId <> Constants.General.NONE Then
                m_SearchValues(SearchParameters.Market) = marketId
            Else
                m_SearchValues(SearchParameters.Market) = Constants.General.NONE
            End If


            m_SearchParams(SearchParameters.Segment) = Constants.UserConstants.PARAMUSERSEGMENT
            Dim segmentId As String = UtilityEMS.GetSegmentId(cmbSegment)
            If (Not (segmentId.Equals(Constants.General.ALL))) AndAlso segmentId <> Constants.General.NONE Then
                m_SearchValues(SearchParameters.Segment) = segmentId
            Else
                m_SearchValues(SearchParameters.Segment) = Constants.General.NONE
            End If

            m_SearchParams(SearchParameters.ExchangerIdentifierID) = Constants.UserConstants.PARAMUSEREXCHANGEIDENTIFIERID
            ' This screen never filters by identifier id. That slot is always sent as NONE.
            m_SearchValues(SearchParameters.ExchangerIdentifierID) = Constants.General.NONE

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Sends the paired arrays built above. An exception here is caught below and shown
            ' with GENERIC_ERROR_MESSAGE.
            Dim strFindresponse As String = GetDataFromServer(Constants.UserConstants.URL_LIST_EXCHANGEIDENTIFIER, m_SearchParams, m_SearchValues, False, Nothing, False, Constants.General.NONE)

            ctlExchangeIdentifier.Items.Clear()

            Dim findresultArray As New RecordSplitter.RecordHelper(strFindresponse)

            ' Field (0,0) is a numeric status and (0,1) is its message. A status of 0 fills the
            ' list, and anything above 0 shows the message. A non-numeric status makes
            ' Convert.ToInt16 throw, which the catch below handles.
            If Convert.ToInt16(findresultArray.getField(0, 0)) > 0 Then

                Me.Cursor = System.Windows.Forms.Cursors.Default
                MyMessage.Show(findresultArray.getField(0, 1), gstrMyTitle, MyBase.Text, CustomDialogIcons.Error)

            Else
                ctlExchangeIdentifier.SetMessage(findresultArray)
                If ctlExchangeIdentifier.Items.Count > 0 Then
                    ' Preselecting the first row lets Edit and Delete act right away without a
                    ' click in the list.
                    ctlExchangeIdentifier.Items(0).Selected = True
                End If
            End If

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default

            MyMessage.Show("Error loading records" & ex.Message & Constants.General.GENERIC_ERROR_MESSAGE, gstrMyTitle, MyBase.Text, CustomDialogIcons.Error)

        End Try

        ' Restores the cursor on every path, including the error path that has already reset it.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' handle Click event on btnClose (Close form)
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Stop Timer
        If Not tmrDateTime Is Nothing Then
            ' Stops the ticks before the form closes. FormClosed then stops the timer again and
            ' disposes it.
            tmrDateTime.Stop()
        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' Also reached when the form is closed by means other than btnClose, so the timer is always
    ''' stopped and released here.
    ''' </summary>
    Private Sub frmUserExchangeIdentifier_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        tmrDateTime.Stop()
        tmrDateTime.Dispose()
    End Sub

    ''' <summary>
    ''' Population Group Fields(UserId,Exchange,Market,Segment,NnfExchangeID,TraderId,BrokerId)
    ''' With data.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateFields()

        ' Every value comes from the first data row of the pre-edit response, looked up by column
        ' name.
        txtUserId.Text = m_objRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_UserId)

        ' The exchange is set first. Its change handler resets the vendor code, program code and
        ' BrCode, and the split at the end chooses its layout from cmbExchange.Text.
        UtilityEMS.SetExchangeId(cmbExchange, m_objRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Exchange))

        ' Setting the market can overwrite the ZALVITRO vendor code. The split below runs afterwards
        ' and writes the stored vendor code back.
        UtilityEMS.SetMarketId(cmbMarket, m_objRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Market))

        UtilityEMS.SetSegmentId(cmbSegment, m_objRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Segment))

        txtBrokerId.Text = m_objRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_BrokerId)
        txtTraderID.Text = m_objRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_TraderId)


        ' Called with False, this only fills the text boxes, and the returned NONE is ignored.
        ' Because it runs last, the values it writes override anything the combo handlers set.
        GetNnfExchangeIdFromUI(False, m_objRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_NnfExchangeId))

    End Sub

    ''' <summary>
    ''' Copies the values of the UI fields into the loaded record
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetExchangeException()

        ' Needs m_objRecord to be set, and is called only from Save's edit branch. The user id is
        ' not written back, so the record keeps the user id from the pre-edit response.
        m_objRecord.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_BrokerId, txtBrokerId.Text.Trim())
        m_objRecord.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_TraderId, txtTraderID.Text.Trim())

        ' The NnfExchangeId is rebuilt from the current text boxes, using the layout of the
        ' exchange now selected.
        m_objRecord.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_NnfExchangeId, GetNnfExchangeIdFromUI(True))

        m_objRecord.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Segment, UtilityEMS.GetSegmentId(cmbSegment))
        m_objRecord.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Exchange, UtilityEMS.GetExchangeId(cmbExchange))
        m_objRecord.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Market, UtilityEMS.GetMarketId(cmbMarket))

    End Sub

    ''' <summary>
    ''' Building GetNnfExchangeId According To Exchange selected in DropdownList,
    ''' or splitting a given NnfExchangeId into the UI fields.
    ''' </summary>
    ''' <param name="needBrokerFill"></param>
    ''' <param name="NnfExchangeID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNnfExchangeIdFromUI(ByVal needBrokerFill As Boolean, Optional ByVal NnfExchangeID As String = "") As String
        ' With needBrokerFill True, joins the text boxes and returns the id. With False, splits
        ' NnfExchangeID into the text boxes and returns NONE. Any exception, for example Substring
        ' on an id shorter than the layout, also returns NONE, and the boxes filled before the
        ' failure keep their new text.
        Try
            If needBrokerFill Then
                Dim arguments As String = Constants.General.NONE

                ' NCDEX order is vendor, BrCode, terminal, ZERO_STR, pincode. With 3-character
                ' parts and a 6-character pincode, the split below skips exactly one character at
                ' index 9, where this build puts ZERO_STR.
                If cmbExchange.Text = Constants.General.EX_NCDEX Then

                    arguments = txtVenderCode.Text
                    arguments &= txtBrCode.Text
                    arguments &= txtTerminalID.Text
                    arguments &= Constants.General.ZERO_STR
                    arguments &= txtPincode.Text

                    Return arguments
                Else

                    ' All other exchanges use the order pincode, BrCode, terminal, program code,
                    ' vendor. For example, 6 + 4 + 3 + 1 + 3 gives 17 characters for ZALVITRO or
                    ' USE, and 6 + 3 + 3 + 1 + 3 gives 16 for the others.
                    arguments = txtPincode.Text
                    arguments &= txtBrCode.Text
                    arguments &= txtTerminalID.Text
                    arguments &= txtPrgCode.Text
                    arguments &= txtVenderCode.Text

                    Return arguments


                End If

            Else
                ' The split layout comes from cmbExchange.Text, so the exchange combo must already
                ' show the record's exchange. PopulateFields sets it before calling this.
                If cmbExchange.Text = Constants.General.EX_NCDEX Then
                    Dim segmentLength As Int16 = 3

                    ' NCDEX split uses fixed offsets: vendor 0-2, BrCode 3-5, terminal 6-8,
                    ' zero at 9, pincode 10-15. A 16-character id fills all four, and the program
                    ' code is left empty.
                    txtVenderCode.Text = NnfExchangeID.Substring(0, 3)
                    txtBrCode.Text = NnfExchangeID.Substring(3, segmentLength)
                    txtTerminalID.Text = NnfExchangeID.Substring(3 + segmentLength, 3)
                    txtPrgCode.Text = Constants.General.NONE
                    txtPincode.Text = NnfExchangeID.Substring(3 + segmentLength + 3 + 1, 6)

                Else
                    If cmbExchange.Text = Constants.General.EX_ZALVITRO OrElse cmbExchange.Text = Constants.General.EX_USE Then

                        Dim vendorLength As Int16

                        ' ZALVITRO and USE split: pincode 0-5, 4-digit BrCode 6-9, terminal 10-12,
                        ' program code 13, and the vendor code is everything after. For example, a
                        ' 17-character id gives a 3-character vendor code.
                        txtPincode.Text = NnfExchangeID.Substring(0, 6)
                        txtBrCode.Text = NnfExchangeID.Substring(6, 4)
                        txtTerminalID.Text = NnfExchangeID.Substring(10, 3)
                        txtPrgCode.Text = NnfExchangeID.Substring(13, 1)
                        ' For a 17-character id, vendorLength is 17 - 14 = 3. A 14-character id
                        ' gives 0 and an empty vendor code.
                        vendorLength = (NnfExchangeID.Length) - (14)
                        txtVenderCode.Text = NnfExchangeID.Substring(14, vendorLength)

                    Else

                        Dim segmentLength As Int16 = 3
                        Const pincodeLength As Int16 = 3
                        Const NoOfProgramCode As Int16 = 1
                        Dim vendorLength As Int16

                        ' Other exchanges use a 3-digit BrCode: pincode 0-5, BrCode 6-8, terminal
                        ' 9-11, program code 12, and the vendor code runs from 13 to the end. A
                        ' 16-character id gives a 3-character vendor code.
                        txtPincode.Text = NnfExchangeID.Substring(0, 6)
                        txtBrCode.Text = NnfExchangeID.Substring(6, segmentLength)
                        txtTerminalID.Text = NnfExchangeID.Substring(6 + segmentLength, pincodeLength)
                        txtPrgCode.Text = NnfExchangeID.Substring(6 + segmentLength + pincodeLength, NoOfProgramCode)
                        ' For a 16-character id, vendorLength is 16 - 13 = 3.
                        vendorLength = NnfExchangeID.Length - (6 + segmentLength + pincodeLength + NoOfProgramCode)
                        txtVenderCode.Text = NnfExchangeID.Substring(6 + segmentLength + pincodeLength + NoOfProgramCode, vendorLength)

                    End If
                End If
            End If
            ' Only the split path reaches this line, because the build path has already returned.
            Return Constants.General.NONE

        Catch ex As Exception
            Return Constants.General.NONE
        End Try
    End Function

    ''' <summary>
    ''' handle Click event on btnCancel (Clear Form Data)
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Leaves edit mode without sending anything. The list keeps its current rows.
        m_objRecord = Nothing
        EditMode(False)
        ClearData()

    End Sub

    ''' <summary>
    ''' handle Click event on btnAdd (Clear Form Data and switch to edit mode)
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Clearing the record makes the next Save take the add branch.
        m_objRecord = Nothing
        ClearData()
        EditMode(True)

    End Sub

    ''' <summary>
    ''' handle Click event on btnDelete Record
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Deletes the first selected row by its id. On success the list is reloaded.
        Dim strResponse As String
        Dim objRecord As RecordSplitter.RecordHelper = Nothing

        '=== Validate Data
        Dim strDeleteFields(3) As String
        Dim strDeleteValues(3) As String
        ' An empty list returns silently. Rows exist but none selected shows a message instead.
        If ctlExchangeIdentifier.Items.Count <= 0 Then
            Exit Sub

        End If

        If ctlExchangeIdentifier.SelectedItems.Count = 0 Then
            MyMessage.Show(Constants.EMS.PLEASE_SELECT_ITEM_TO_DELETE, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
            Return
        End If


        'ask for confirmation to delete

        If MyMessage.Show(Constants.General.DELETE_WARNING_MESSSAGE, gstrMyTitle, MyBase.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Warning) <> CustomDialogResults.Yes Then
            ' Any answer other than Yes cancels the delete.
            Exit Sub

        Else

            Try
                ' Only slot 0 is sent. The id is the first selected item's Text, which is its
                ' first column.
                strDeleteFields(0) = Constants.UserExchangeIdentifier.f_Id
                strDeleteValues(0) = ctlExchangeIdentifier.SelectedItems(0).Text

                ' A failed request shows the error and returns before the reply is parsed.
                strResponse = GetDataFromServer(Constants.UserExchangeIdentifier.SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER, strDeleteFields, strDeleteValues, False, Nothing, False, Constants.General.NONE)

            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
                Return
            End Try

            objRecord = New RecordSplitter.RecordHelper(strResponse)
            ' Status 0 means success, and the list is refreshed through btnFind_Click. Any other
            ' status shows the message in field (0,1).
            If Convert.ToInt16(objRecord.getField(0, 0)) = 0 Then

                btnFind_Click(Me, New System.EventArgs())

            Else
                MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Filtering on Exchange or Market Changed Values.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs">CancelEventArgs<see></param>
    ''' <remarks></remarks>
    Private Sub cmbExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged
        ' The shared utility runs before the vendor and program codes are preset.
        UtilityEMS.OnExchangesChanged(cmbExchange, cmbMarket, cmbSegment, True, Nothing, False)
        ' The vendor code is read-only by default. Only the MCX branch makes it editable again.
        txtVenderCode.ReadOnly = True
        If cmbExchange.Text = Constants.General.EX_ZALVITRO Then

            txtVenderCode.Text = Constants.General.ZALVITRO_VENDOR_CODE
            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ZERO
        ElseIf cmbExchange.Text = Constants.General.EX_NSE Then

            ' NSE takes one of two vendor codes depending on IS_FOW, and always program code one.
            If IS_FOW Then
                txtVenderCode.Text = Constants.General.NSE_FOW_VENDOR_CODE
            Else
                txtVenderCode.Text = Constants.General.NSE_VENDOR_CODE
            End If

            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ONE
        ElseIf cmbExchange.Text = Constants.General.EX_USE Then

            txtVenderCode.Text = Constants.General.USE_VENDOR_CODE
            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ONE
        ElseIf cmbExchange.Text = Constants.General.EX_MCX Then

            txtVenderCode.Text = Constants.General.MCX_VENDOR_CODE_BOLTPlus
            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ZERO
            txtVenderCode.ReadOnly = False

        ElseIf cmbExchange.Text = Constants.General.EX_NCDEX Then
            txtVenderCode.Text = Constants.General.NCDEX_VENDOR_CODE
            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ZERO
        End If
        ' BrCode is cleared on every exchange change. Its MaxLength is 4 for ZALVITRO and USE and 3
        ' for all others.
        txtBrCode.Text = Constants.General.NONE
        If cmbExchange.Text = Constants.General.EX_ZALVITRO OrElse cmbExchange.Text = Constants.General.EX_USE Then
            txtBrCode.MaxLength = 4
        Else
            txtBrCode.MaxLength = 3
        End If


    End Sub

    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        ' Runs the shared market-change logic before the ZALVITRO vendor code is chosen.
        UtilityEMS.OnMarketChanged(cmbExchange, cmbMarket, cmbSegment, True, Nothing, False)
        ' Compares the id looked up from the exchange text against EX_ZALVITRO_VALUE.
        If UtilityEMS.GetExchangeId(cmbExchange.Text) = Constants.General.EX_ZALVITRO_VALUE Then
            ' With the ZALVITROCodes setting on, the ZALVITRO vendor code depends on whether the title
            ' contains LOGIN_TITLE. With it off, the ZALVITRO vendor code is always used.
            If checkZALVITROCodes Then
                If GUI.Constants.MY_TITLE.Contains(Constants.General.LOGIN_TITLE) Then
                    txtVenderCode.Text = Constants.General.ZALVITRO_VENDOR_CODE
                Else
                    txtVenderCode.Text = Constants.General.BOLTPlus_VENDOR_CODE
                End If


            Else
                txtVenderCode.Text = Constants.General.ZALVITRO_VENDOR_CODE
            End If


        End If

        ' The REPO market forces the segment to ALL and locks the combo. Any other market unlocks
        ' it but keeps the current segment.
        If cmbMarket.Text.Trim = Constants.General.MKT_REPO Then
            cmbSegment.Text = Constants.General.ALL
            cmbSegment.Enabled = False
        Else
            cmbSegment.Enabled = True
        End If

    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' Three slots, but only slot 0 is sent.
        Dim strFields(2) As String ' Array of Search Fields      
        Dim strValues(2) As String ' Array of search Values
        Dim strResponse As String ' For Response from server

        ' With no row selected, the click does nothing.
        If ctlExchangeIdentifier.SelectedItems.Count > 0 Then
            Try
                Me.Cursor = Cursors.WaitCursor

                ' Switches to edit mode before the request. Both the failure path and the catch
                ' switch back.
                EditMode(True)

                strFields(0) = Constants.UserExchangeIdentifier.f_Id
                ' In a ListView, SubItems(0) is the item's own text, the same id that
                ' btnDelete_Click sends.
                strValues(0) = ctlExchangeIdentifier.SelectedItems(0).SubItems(0).Text

                strResponse = GetDataFromServer(Constants.UserConstants.URL_PRE_EDIT_EXCHANGEIDENTIFIER, strFields, strValues, False, Nothing, False, Constants.General.NONE)

                m_objRecord = New RecordSplitter.RecordHelper(strResponse)

                ' Success is tested against SUCCESS_FLAG as a string here. Find and Delete parse
                ' the same status field as a number.
                If m_objRecord.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    PopulateFields()
                Else
                    MyMessage.Show(m_objRecord.getField(0, 1), gstrMyTitle, MyBase.Text, CustomDialogIcons.Information)
                    ' Clearing the failed record keeps a later Save from taking the edit branch.
                    m_objRecord = Nothing
                    EditMode(False)
                End If
                Me.Cursor = Cursors.Default

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, gstrMyTitle, MyBase.Text, CustomDialogIcons.Error)
                m_objRecord = Nothing
                EditMode(False)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Switches the buttons between edit mode and search mode.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EditMode(ByVal flag As Boolean)

        ' True shows Save and Cancel and hides Find, Add, Edit and Delete. False does the reverse.
        btnCancel.Visible = flag
        btnSave.Visible = flag

        btnFind.Visible = Not flag
        btnAdd.Visible = Not flag
        btnEdit.Visible = Not flag
        btnDelete.Visible = Not flag

        ' AcceptButton makes the Enter key trigger Save in edit mode and Find in search mode.
        If flag Then
            MyBase.AcceptButton = btnSave
        Else
            MyBase.AcceptButton = btnFind
        End If


    End Sub

#End Region

End Class

' A Windows Forms dialog that loads a user's baskets, previews the orders in the chosen basket,
' sends them as one basket order and lists earlier basket trades. On load it asks the server for
' basket names, and the reply fills the DataTable mBskt that backs cboBaskets. GO requests the
' chosen basket's rows for an amount, and the reply fills lsvDefault. Place Order turns those rows
' into a script dictionary and sends one request whose name and value arrays are built slot by
' slot by GetNamesContract and GetValuesContract. Each server reply handler re-posts itself to the
' UI thread with BeginInvoke before it touches any control.
Imports RecordSplitter
Imports RecordSplitter.RecordHelper
Imports Utilities.UtilitiesModule
Imports Utilities.Web
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter.Constants
Imports Infrastructure


Public Class frmAddBasketOrders

#Region "  Class Level Declaration"

    ''' <summary>
    ''' Basket list whose columns are named after the ListBasket members. BuildResultTable creates
    ''' it once, and FillBasketNamesIn_HashTable only appends rows to it.
    ''' </summary>
    Private mBskt As DataTable
    ''' <summary>
    ''' Not set in this class. CLIENT_TYPE reads it once, during Load.
    ''' </summary>
    Public PRO_CLIENT_INDICATOR As Boolean
    ''' <summary>
    ''' Never assigned here, so CLIENT_TYPE sees its default of False.
    ''' </summary>
    Private mblnCli As Boolean
    ''' <summary>
    ''' Set to Pro_No on load. When Pro is unchecked it is compared with EX_DGCX_VALUE to decide
    ''' whether the client type combo is enabled.
    ''' </summary>
    Private pstrExchnageID As String
    ''' <summary>
    ''' Holds the previous order's back-office id while Pro is checked. Unchecking Pro writes it
    ''' back into the control once and then empties it.
    ''' </summary>
    Public mstrTempBackOfficeId As String = String.Empty
    ''' <summary>
    ''' Filled from the back-office control's sub-user detail, only while RETAIN_CLIENT is set and
    ''' only with a non-blank value.
    ''' </summary>
    Public BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = String.Empty
    ''' <summary>
    ''' Copied from the shared BuySellControl setting when the form is constructed, so later changes
    ''' to that setting don't reach an open form.
    ''' </summary>
    Public RETAIN_CLIENT As Boolean = OrderEntry.BuySellControl.RETAIN_CLIENT
    Public CLIENT_TYPE_OF_PREVIOUS_ORDER As String = String.Empty
    ''' <summary>
    ''' Set to the basket combo's text each time GO sends a detail request. GetValuesContract later
    ''' sends it in slot 41.
    ''' </summary>
    Private mstrBasketOrderNumber As String = String.Empty
    ''' <summary>
    ''' Set in Form_Load. It carries the place-order reply and is also the delegate that reply is
    ''' re-posted with.
    ''' </summary>
    Private ResponseReturnedDelegate As ResponseReturned
    Public Const NO_OF_PARAMETERS As Integer = 42
    Private mblnRestored As Boolean = False
    ''' <summary>
    ''' Set when WndProc sees the command that switches the form to a tool-window border. The next
    ''' message of code 161 clears it, unless that message takes the early return.
    ''' </summary>
    Private mblnMinimizeClicked As Boolean = False

    ''' <summary>
    ''' WndProc uses this only to send a message back to this form's own window handle.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessageW")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

#End Region

#Region "  Enums"

    ''' <summary>
    ''' Members are numbered implicitly from 0 to 41, giving 42 names. The contract builders index
    ''' their arrays with literal numbers, not with this enum.
    ''' </summary>
    Public Enum FNOBuySellParameters
        Destination
        Market
        Token
        NseToken
        Symbol
        Name
        InstrumentType
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        Price
        TriggerPrice
        VolumeRemaining
        BuySellIndicator
        DisclosedVolume
        SolicitorPeriod
        BackOfficeId
        Reason
        GoodTillCancel
        IOC
        UserId
        LoginId
        ProClientIndicator
        ParticipantCode
        TransactionCode
        OrderId
        OrderNumber
        Source
        RowState
        OrderType
        ClientType
        Settlor
        UserRemarks
        Series
        ExcelFlag
        GoodTillDate
        AON
        TotalBasketOrders
        ZalvitroToken
        Delivery
        BasketName
    End Enum

    ''' <summary>
    ''' Each value is both the field position inside a basket record and, through its name, a column
    ''' of mBskt. In place order, BasketID (0) is also the column read from lsvDefault as the script
    ''' token.
    ''' </summary>
    Public Enum ListBasket
        BasketID = 0
        BasketName = 1
        IsDefault = 2
    End Enum

    ''' <summary>
    ''' Passed to frmBasketTradeDetail.Flag: btnSquareOff sends DetailTrade and btnResidualBasket
    ''' sends CancelOrder.
    ''' </summary>
    Public Enum TradeType
        AllTrade = 1
        DetailTrade = 2
        CancelOrder = 3
    End Enum

#End Region

#Region "Basket Name Handling"
    ''' <summary>
    ''' Has the same signature as FillBasketNamesIn_HashTable, so that method can queue itself onto
    ''' the UI thread.
    ''' </summary>
    Public Delegate Sub Fdel_illBasketNameFromServer(ByVal pstrResponse As String)
#End Region

#Region "  Form_IOS_Subscribe_Form_Load "

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Stored before anything else so the place-order reply always has a handler.
        ResponseReturnedDelegate = AddressOf ResponseReturned_IOS_BasketTrades
        ' The table must exist before the name request goes out, because the reply handler adds
        ' rows to it. Without it, the reply handler's exception would only be logged.
        BuildResultTable()
        ctlbackofficeid.LoginDetails = UtilityLoginObj.LoginDetails
        GetBasketNamesForClientFromServers()
        pstrExchnageID = Pro_No
        CLIENT_TYPE()

        lsvTrades.CheckBoxes = True
        lsvTrades.MultiSelect = False
        Me.KeyPreview = True

        ' A failure while resizing fonts is ignored so the form still opens.
        Try
            SetControlFontSize(tbplMain, 8.25D)
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' All four flag combinations leave the combo with the single CLIENT entry. Every branch except
    ''' the first also sets the text.
    ''' </summary>
    Private Sub CLIENT_TYPE()
        If PRO_CLIENT_INDICATOR AndAlso mblnCli Then
            cboClientType.Items.Clear()
            cboClientType.Items.Add(Constants.General.CLIENT)
        ElseIf PRO_CLIENT_INDICATOR AndAlso Not mblnCli Then
            cboClientType.Items.Clear()
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Text = Constants.General.CLIENT
        ElseIf Not PRO_CLIENT_INDICATOR AndAlso mblnCli Then
            cboClientType.Items.Clear()
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Text = Constants.General.CLIENT
        ElseIf Not PRO_CLIENT_INDICATOR AndAlso Not mblnCli Then
            cboClientType.Items.Clear()
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Text = Constants.General.CLIENT
        End If
        ' Covers the branch that only adds the item: when nothing is selected but an item exists,
        ' the text is set to CLIENT.
        If cboClientType.SelectedIndex = -1 Then
            If cboClientType.Items.Count > 0 Then
                cboClientType.Text = Constants.General.CLIENT
            End If
        End If

    End Sub
    ''' <summary>
    ''' Guarded by the Nothing check, so a second call keeps the existing rows. Columns added by
    ''' name only get the default String type.
    ''' </summary>
    Private Sub BuildResultTable()

        Try
            If mBskt Is Nothing Then
                mBskt = New DataTable
                mBskt.Columns.Add(ListBasket.BasketID.ToString)
                mBskt.Columns.Add(ListBasket.BasketName.ToString)
                mBskt.Columns.Add(ListBasket.IsDefault.ToString)
            End If

        Catch ex As Exception
            Logger.WriteLog("frmAddBasketOrders::BuildResultTable " & ex.Message)
        End Try

    End Sub
#End Region

#Region "  Get Basket Name For Combo Box "

    Private Sub GetBasketNamesForClientFromServers()

        Try
            ' Unbinding first means the combo shows no stale baskets while the reply is pending.
            cboBaskets.DataSource = Nothing
            ' The key and value arrays have four slots, but only slot 0 is filled, carrying the
            ' user id under General_Key.
            Dim pstrKey(3) As String
            Dim pstrValue(3) As String

            Dim pstrSentString As String = Nothing

            pstrKey(0) = General_Key
            pstrValue(0) = ObjUserBean.UserId

            ' This local delegate hides the field of the same name, so the names reply goes to
            ' FillBasketNamesIn_HashTable and not to the order handler.
            Dim ResponseReturnedDelegate As New ResponseReturned(AddressOf FillBasketNamesIn_HashTable)

            pstrSentString = GetDataFromServer(GetBasketNames, pstrKey, pstrValue, False, ResponseReturnedDelegate, False, String.Empty)


        Catch ex As Exception

            Logger.WriteLog("frmAddBasketOrders::GetBasketNamesForClientFromServers " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Parses the reply with RecordHelper: record 0 field 0 is the status, and each later record
    ''' gives id, name and default flag at positions 0, 1 and 2. For example, a success reply with
    ''' two basket records adds two rows, and the combo then shows both names with their ids as
    ''' values.
    ''' </summary>
    Private Sub FillBasketNamesIn_HashTable(ByVal pstrResult As String)
        Try
            If Me.InvokeRequired Then
                Dim ldel_illBasketNameFromServer As New Fdel_illBasketNameFromServer(AddressOf FillBasketNamesIn_HashTable)
                ' BeginInvoke queues the same call on the UI thread and returns at once. The Else
                ' branch does the work on that second pass.
                Me.BeginInvoke(ldel_illBasketNameFromServer, New Object() {pstrResult})
            Else
                Dim objResponse As RecordHelper = New RecordHelper(pstrResult)

                If objResponse.getField(0, 0) = SUCCESS_FLAG Then
                    ' Record 0 holds the status. Responses with only that record add no
                    ' baskets.
                    If objResponse.numberOfRecords > 1 Then
                        Dim i As Integer
                        For i = 1 To objResponse.records.Length - 1

                            ' Records whose first field is empty are skipped, so they never become
                            ' blank combo entries.
                            If Not String.IsNullOrEmpty(objResponse.records(i)(0).ToString()) Then

                                mBskt.Rows.Add(New Object() {objResponse.getField(i, ListBasket.BasketID).ToString(), _
                                                                 objResponse.getField(i, ListBasket.BasketName).ToString(), _
                                                                 objResponse.getField(i, ListBasket.IsDefault).ToString()})

                            End If

                        Next

                    End If

                End If
                ' An empty table is left unbound, so after a failed or empty reply the combo keeps
                ' the Nothing source set before the request.
                If mBskt.Rows.Count > 0 Then
                    ' DisplayMember and ValueMember are set before DataSource, so SelectedValue
                    ' yields the BasketID column and the list shows names from the first bind.
                    cboBaskets.DisplayMember = ListBasket.BasketName.ToString
                    cboBaskets.ValueMember = ListBasket.BasketID.ToString
                    cboBaskets.DataSource = mBskt.DefaultView
                End If

            End If


        Catch ex As Exception
            Logger.WriteLog("frmAddBasketOrders::FillBasketNamesIn_HashTable " & ex.Message)

        End Try

    End Sub

#End Region

#Region "  Cliet Id  "

    ''' <summary>
    ''' Checking Pro clears and disables the client type, parks the previous order's back-office id
    ''' and shows DFL_BackOffice in a disabled control. Unchecking Pro restores that id once, blanks
    ''' the control if it still holds the default, and re-enables it. The client type stays disabled
    ''' only when pstrExchnageID equals EX_DGCX_VALUE.
    ''' </summary>
    Private Sub Pro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged

        If chkProClient.Checked Then
            cboClientType.Text = String.Empty
            cboClientType.Enabled = False
            ' This saves the previous order's id, not whatever is currently typed in the control.
            mstrTempBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
            ctlbackofficeid.SetTxtBackOfficeId = DFL_BackOffice
            ctlbackofficeid.Enabled = False
        Else

            If mstrTempBackOfficeId IsNot Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlbackofficeid.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = String.Empty
            End If

            ' Either the sub-user id or the visible text matching the default counts, so the Pro
            ' placeholder is never kept as a client id.
            If ctlbackofficeid.SubUserBackOfficeId.Trim.ToUpper = DFL_BackOffice OrElse ctlbackofficeid.Text.Trim.ToUpper = DFL_BackOffice Then
                ctlbackofficeid.SetTxtBackOfficeId = String.Empty
            End If


            ctlbackofficeid.Enabled = True

            ' Set after re-enabling, so the control redraws in its normal, editable state.
            ctlbackofficeid.ResetControlDisplay = True

            If pstrExchnageID = Constants.General.EX_DGCX_VALUE Then
                cboClientType.Enabled = False
            Else
                cboClientType.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Blank sub-user details are ignored, so clearing the control keeps the last remembered
    ''' client.
    ''' </summary>
    Private Sub ctlbackofficeid_BackofficeIdChanged() Handles ctlbackofficeid.BackOfficeIdChanged

        If RETAIN_CLIENT Then
            If Not String.IsNullOrWhiteSpace(ctlbackofficeid.SubUserDetail) Then
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
            End If
        End If

    End Sub

    ''' <summary>
    ''' Called right after a basket order request is sent. It records the current sub-user only when
    ''' RETAIN_CLIENT is set and the user has sub-users. The client type text is stored in every
    ''' case.
    ''' </summary>
    Public Sub SetRetainClient()
        If RETAIN_CLIENT Then
            If ObjUserBean.HasSubUsers = True Then
                If RETAIN_CLIENT Then
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
                Else
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = String.Empty
                End If
            End If
        End If
        CLIENT_TYPE_OF_PREVIOUS_ORDER = cboClientType.Text
    End Sub

#End Region

#Region "  Get Basket Details "

    ''' <summary>
    ''' Needs an amount above zero and a selected basket. A zero amount shows a message, while a
    ''' missing basket does nothing. The seven-slot arrays carry five keys: reference number, name,
    ''' user, default flag and units.
    ''' </summary>
    Private Sub btnGO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGO.Click

        Try
            If nudAmount.Value > 0 Then
                If cboBaskets.SelectedItem IsNot Nothing Then

                    Dim mstrKeys(6), mstrValues(6) As String
                    Dim mstrSentString As String = Nothing

                    mstrKeys(0) = Constants.OrderBean.f_BasketRefNo
                    ' SelectedValue is the BasketID column because of the ValueMember set when the
                    ' combo was bound.
                    mstrValues(0) = CStr(cboBaskets.SelectedValue)

                    mstrKeys(1) = Constants.OrderBean.f_BasketName
                    mstrValues(1) = cboBaskets.Text.ToString

                    mstrKeys(2) = General_Key
                    ' When the selected row's IsDefault text equals Pro_No, the user id is sent.
                    ' Otherwise this slot is an empty string.
                    mstrValues(2) = CStr(IIf(DirectCast(cboBaskets.SelectedItem, System.Data.DataRowView)(ListBasket.IsDefault).ToString = Pro_No, ObjUserBean.UserId, String.Empty))
                    mstrKeys(3) = ListBasket.IsDefault.ToString
                    mstrValues(3) = DirectCast(cboBaskets.SelectedItem, System.Data.DataRowView)(ListBasket.IsDefault).ToString
                    mstrKeys(4) = Constants.BasketOrderEntry.f_Units
                    mstrValues(4) = nudAmount.Value.ToString

                    Dim ResponseReturnedDelegate As New ResponseReturned(AddressOf FillBasketOrderDetail)

                    mstrSentString = GetDataFromServer(GetBasketOrderDetail, mstrKeys, mstrValues, False, ResponseReturnedDelegate, False, String.Empty)
                    ' Set once the request has been issued, whatever the reply turns out to be.
                    ' Changing the combo later without pressing GO leaves this older name for slot
                    ' 41.
                    mstrBasketOrderNumber = cboBaskets.Text.ToString()

                End If

            Else
                ShowMessage(Me, ResourcesMessagesString(ias_NoAmount), gstrMyTitle, Text, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("frmAddBasketOrders::btnGO_Click " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' On success the whole response goes to lsvDefault.SetMessage. On failure, field 1 of record 0
    ''' is shown as the server's message.
    ''' </summary>
    Public Sub FillBasketOrderDetail(ByVal pstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's.
        If Me.InvokeRequired Then Me.BeginInvoke(New ResponseReturned(AddressOf FillBasketOrderDetail), pstrResult) : Return
        Try
            Dim objResponse As RecordHelper = New RecordHelper(pstrResult)
            If objResponse.getField(0, 0) = SUCCESS_FLAG Then
                lsvDefault.SetMessage(objResponse)
            Else
                ShowMessage(Me, objResponse.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Logger.WriteLog("frmAddBasketOrders::FillBasketOrderDetail " & ex.Message)

        End Try
    End Sub

#End Region

#Region "  Place Order "

    ''' <summary>
    ''' Nothing is sent unless every row of lsvDefault passes: a non-empty token, a script found for
    ''' it, no repeated token and a quantity above zero. The first failing row shows its message and
    ''' ends the click, so a basket is sent whole or not at all.
    ''' </summary>
    Private Sub btnPlaceOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceOrder.Click


        If (ShowMessage(Me, ResourcesMessagesString(ias_PlaceOrder), gstrMyTitle, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes) Then

            Try
                Dim htScripts As New Dictionary(Of String, BasketOrderInfo)
                Dim lstrMessage As String

                For i As Integer = 0 To lsvDefault.GetItemCount - 1

                    Dim lstrToken As String = lsvDefault.GetItemAt(i, ListBasket.BasketID)

                    If Not String.IsNullOrEmpty(lstrToken) Then
                        Dim lobjBOI As New BasketOrderInfo()
                        ' Looks the token up as a Long, so a non-numeric token throws and reaches
                        ' the outer Catch.
                        lobjBOI.lobjIScript = ScriptEngineObj.GetScriptByToken(1, CLng(lstrToken), 1, True)
                        ' A repeated token gets the same "script does not exist" message as an
                        ' unknown one.
                        If lobjBOI.lobjIScript IsNot Nothing AndAlso htScripts.ContainsKey(lstrToken & TokenSeperator) = False Then
                            ' The quantity is read from the column named f_Units. Text that cannot
                            ' convert to Integer throws into the outer Catch.
                            lobjBOI.lintQty = CType(lsvDefault.GetItemAt(i, lsvDefault.GetColumnIndex(Constants.OrderBean.f_Units)), Integer)
                            If lobjBOI.lintQty <= 0 Then
                                ShowMessage(Me, ResourcesMessagesString(ias_IncorrectQuantity), gstrMyTitle, Text, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            ' Keys are the token with TokenSeperator appended, which is the form
                            ' the duplicate check above looks for.
                            htScripts.Add(lstrToken & TokenSeperator, lobjBOI)
                        Else
                            MessageforSelectScript()
                            Exit Sub

                        End If
                    Else
                        MessageforSelectScript()
                        Exit Sub
                    End If


                Next

                lstrMessage = String.Empty
                ' Thanks to AndAlso, ValidateInput runs only when there are scripts. An empty list
                ' shows nothing, because lstrMessage stays empty.
                If (htScripts.Count > 0 AndAlso ValidateInput(lstrMessage)) Then
                    SendBasketTradeOrders(htScripts)
                ElseIf (Not String.IsNullOrEmpty(lstrMessage)) Then
                    ShowMessage(Me, lstrMessage, gstrMyTitle, Text, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                ' Any failure while collecting rows or sending is reported with this disconnection
                ' text.
                ShowMessage(Me, "Order entry disconnected due to : " & ex.Message, gstrMyTitle, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    Private Sub MessageforSelectScript()
        ShowMessage(Me, ResourcesMessagesString(ias_ScriptNotExists), gstrMyTitle, Text, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Re-posts itself through the stored field delegate. On success it shows the ias_Success text;
    ''' otherwise it shows the server's message from record 0 field 1.
    ''' </summary>
    Private Sub ResponseReturned_IOS_BasketTrades(ByVal pstrResult As String)
        If Me.InvokeRequired Then Me.BeginInvoke(ResponseReturnedDelegate, pstrResult) : Return
        Dim objResponse As RecordHelper = New RecordHelper(pstrResult)
        If objResponse.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            ShowMessage(Me, objResponse.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
        Else
            ShowMessage(Me, ResourcesMessagesString(ias_Success), gstrMyTitle, Text, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Both builders get exchange id 1 and the same script count, so names and values stay aligned
    ''' slot by slot. If building the values throws, the rethrow lands here: it is logged, and
    ''' SetRetainClient is skipped.
    ''' </summary>
    Private Sub SendBasketTradeOrders(ByVal phtScripts As Dictionary(Of String, BasketOrderInfo))

        Try
            GetDataFromServer(PlaceBasketOrders, GetNamesContract(phtScripts.Count, 1), GetValuesContract(phtScripts, 1), False, ResponseReturnedDelegate, False, String.Empty)
            ' Runs as soon as the request call returns, before any reply, so the client is
            ' remembered even if the server later rejects the order.
            SetRetainClient()
        Catch ex As Exception
            Logger.WriteLog("frmAddBasketOrders::SendBasketTradeOrders " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Checks buy/sell, back-office id, own-id ordering and client type, in that order. The first
    ''' failure fills pstrMessage, focuses its control and returns False. An exception returns False
    ''' with no message, so the caller shows nothing.
    ''' </summary>
    Private Function ValidateInput(ByRef pstrMessage As String) As Boolean

        Try
            If cboBuySell.Text.Trim.Length = 0 Then
                pstrMessage = ResourcesMessagesString(ias_BuySell)
                cboBuySell.Focus()
                ValidateInput = False
                Exit Function
            End If

            If ctlbackofficeid.MyTextData.Trim().Length = 0 Then

                pstrMessage = ResourcesMessagesString(ias_BackOfficeID)
                ctlbackofficeid.Focus()
                ValidateInput = False
                Exit Function
            End If

            Dim pstrBoId As String
            ' When the typed text equals the sub-user detail, the sub-user's back-office id is
            ' used. GetValuesContract fills slot 17 by the same rule.
            If ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData Then
                pstrBoId = ctlbackofficeid.SubUserBackOfficeId
            Else
                pstrBoId = ctlbackofficeid.MyTextData
            End If

            ' Applies only with IsAllowClientOrder and Pro unchecked. The comparison ignores case
            ' and surrounding spaces, so login "ab01" against " AB01 " is blocked.
            If IsAllowClientOrder AndAlso ((ObjUserBean.UserLoginId.Trim.ToUpper = pstrBoId.Trim.ToUpper) AndAlso (chkProClient.Checked = False)) Then
                pstrMessage = ResourcesMessagesString(ias_CanNotPlaceOrderForOwnId)
                ctlbackofficeid.Focus()
                ValidateInput = False
                Exit Function
            End If

            ' With Pro checked the client type was cleared on purpose, so it is required only for
            ' non-Pro orders.
            If chkProClient.Checked = False AndAlso cboClientType.Text = String.Empty Then
                pstrMessage = "Please Selete the Client Type"
                cboClientType.Focus()
                ValidateInput = False
                Exit Function
            End If

            ValidateInput = True

        Catch ex As Exception
            ValidateInput = False

        End Try

    End Function

    ''' <summary>
    ''' The upper bound 46 + count gives 47 + count slots. Slots 0 to 41 get fixed field names, and
    ''' each script after the first gets f_ScriptDetail plus its 1-based number. With three scripts,
    ''' slots 42 and 43 are named f_ScriptDetail2 and f_ScriptDetail3, and slots 44 to 49 stay
    ''' Nothing.
    ''' </summary>
    Public Function GetNamesContract(ByVal pintCount As Integer, ByVal pintExcId As Integer) As String()

        Dim pstrColumnWidth(46 + pintCount) As String
        pstrColumnWidth(0) = Constants.OrderBean.f_Destination
        pstrColumnWidth(1) = Constants.OrderBean.f_Market
        pstrColumnWidth(2) = Constants.OrderBean.f_Token
        pstrColumnWidth(3) = Constants.OrderBean.f_NseToken
        pstrColumnWidth(39) = Constants.OrderBean.f_ZalvitroToken
        pstrColumnWidth(4) = Constants.OrderBean.f_Symbol
        pstrColumnWidth(5) = Constants.OrderBean.f_Name
        pstrColumnWidth(6) = Constants.OrderBean.f_InstrumentType
        pstrColumnWidth(7) = Constants.OrderBean.f_ExpiryDate
        pstrColumnWidth(8) = Constants.OrderBean.f_StrikePrice
        pstrColumnWidth(9) = Constants.OrderBean.f_OptionType
        pstrColumnWidth(10) = Constants.OrderBean.f_Volume
        pstrColumnWidth(11) = Constants.OrderBean.f_Price
        pstrColumnWidth(12) = Constants.OrderBean.f_TriggerPrice
        pstrColumnWidth(13) = Constants.OrderBean.f_VolumeRemaining
        pstrColumnWidth(14) = Constants.OrderBean.f_BuySellIndicator
        pstrColumnWidth(15) = Constants.OrderBean.f_DisclosedVolume
        pstrColumnWidth(16) = Constants.OrderBean.f_SolicitorPeriod
        pstrColumnWidth(17) = Constants.UserBean.f_BackOfficeId
        pstrColumnWidth(18) = Constants.OrderBean.f_Reason
        pstrColumnWidth(40) = Constants.OrderBean.f_Field3
        ' The exchange decides which order-validity names are present. Slot 19 is named only in
        ' the second branch, and neither branch names slot 20 for any other exchange.
        If (pintExcId = Constants.General.EX_NSE_VALUE) Then
            pstrColumnWidth(36) = Constants.OrderBean.f_GoodTillDate
            pstrColumnWidth(20) = Constants.OrderConstants.PARAMORDERIOC
        ElseIf ((pintExcId = Constants.General.EX_NCDEX_VALUE) OrElse (pintExcId = Constants.General.EX_NMCE_VALUE) OrElse (pintExcId = Constants.General.EX_DGCX_VALUE) OrElse (pintExcId = Constants.General.EX_MCX_VALUE) OrElse (pintExcId = Constants.General.EX_ZALVITRO_VALUE)) OrElse (pintExcId = Constants.General.EX_USE_VALUE) Then

            pstrColumnWidth(36) = Constants.OrderBean.f_GoodTillDate
            pstrColumnWidth(19) = Constants.OrderConstants.PARAMORDERGTC
            pstrColumnWidth(20) = Constants.OrderConstants.PARAMORDERIOC

        End If
        pstrColumnWidth(23) = Constants.OrderBean.f_ProClientIndicator
        pstrColumnWidth(24) = Constants.OrderBean.f_Settlor
        ' Slots 30 and 31 are named only for these exchanges and the MCX/DGCX branch, and slot 33
        ' only for MCX/DGCX.
        If ((pintExcId = Constants.General.EX_NMCE_VALUE) OrElse (pintExcId = Constants.General.EX_ZALVITRO_VALUE)) OrElse (pintExcId = Constants.General.EX_USE_VALUE) Then
            pstrColumnWidth(31) = Constants.OrderBean.f_IntuitionalClient
            pstrColumnWidth(30) = Constants.OrderBean.f_Field1
        ElseIf ((pintExcId = Constants.General.EX_MCX_VALUE) OrElse (pintExcId = Constants.General.EX_DGCX_VALUE)) Then
            pstrColumnWidth(31) = Constants.OrderBean.f_IntuitionalClient
            pstrColumnWidth(30) = Constants.OrderBean.f_Field1
            pstrColumnWidth(33) = Constants.OrderBean.f_Remarks
        End If

        ' Slots 25, 26, 28, 29 and 32 get empty names whatever the exchange.
        pstrColumnWidth(25) = String.Empty
        pstrColumnWidth(26) = String.Empty
        pstrColumnWidth(27) = Constants.OrderBean.f_OrderNumber

        pstrColumnWidth(29) = String.Empty
        pstrColumnWidth(28) = String.Empty

        pstrColumnWidth(32) = String.Empty

        pstrColumnWidth(21) = Constants.UserBean.f_Id
        pstrColumnWidth(22) = Constants.UserBean.f_LoginId
        pstrColumnWidth(35) = Constants.OrderBean.f_ApproverRemarks
        pstrColumnWidth(16) = Constants.OrderBean.f_SolicitorPeriod
        pstrColumnWidth(34) = Constants.OrderBean.f_Series
        pstrColumnWidth(37) = f_Delivery
        pstrColumnWidth(38) = f_TotalBasketOrders
        pstrColumnWidth(41) = Constants.OrderBean.f_BasketName

        For i As Integer = 1 To pintCount - 1
            pstrColumnWidth(41 + i) = f_ScriptDetail + (i + 1).ToString
        Next

        Return pstrColumnWidth

    End Function

    ''' <summary>
    ''' The first script met while enumerating the dictionary fills the header slots. Each later
    ''' script is packed into one string at slot 41 + its position, matching the f_ScriptDetail
    ''' names. For example, a second script with quantity 5 goes to slot 42 as symbol, series, "5",
    ''' ScriptSeperator and name, joined by ValueSeperator.
    ''' </summary>
    Public Function GetValuesContract(ByVal pobjScriptColl As Dictionary(Of String, BasketOrderInfo), ByVal pintExcId As Integer) As String()

        ' Sized exactly like the names array, so index n here is the value for name n.
        Dim pstrColumnWidth(46 + pobjScriptColl.Count) As String
        Try
            ' The Integer exchange id is converted to text by implicit conversion.
            pstrColumnWidth(0) = pintExcId

            Dim lintIndex As Integer = 0
            For Each de As KeyValuePair(Of String, BasketOrderInfo) In pobjScriptColl
                If lintIndex = 0 Then
                    pstrColumnWidth(2) = de.Value.lobjIScript.Id
                    pstrColumnWidth(39) = de.Value.lobjIScript.Token
                    ' The header script is identified by Id in slot 2 and Token in slot 39. Slot 3
                    ' is fixed at "-1".
                    pstrColumnWidth(3) = CStr(-1)
                    pstrColumnWidth(6) = String.Empty
                    pstrColumnWidth(7) = String.Empty
                    pstrColumnWidth(28) = de.Value.lobjIScript.ExchangeId
                    pstrColumnWidth(1) = de.Value.lobjIScript.MarketId
                    pstrColumnWidth(4) = de.Value.lobjIScript.Symbol
                    pstrColumnWidth(34) = CType(de.Value.lobjIScript, Utilities.SecurityBase).Series
                    pstrColumnWidth(10) = de.Value.lintQty
                    pstrColumnWidth(15) = String.Empty
                    pstrColumnWidth(11) = OpenStatus
                    pstrColumnWidth(5) = CType(de.Value.lobjIScript, Utilities.SecurityBase).Name
                    pstrColumnWidth(12) = String.Empty
                    pstrColumnWidth(40) = BasketOrderFlag
                    ' Any text other than BUY, including empty, is sent as a sell. ValidateInput
                    ' only rejects an empty combo.
                    If cboBuySell.Text = Constants.General.BUY Then
                        pstrColumnWidth(14) = Constants.General.BUY_VALUE
                    Else
                        pstrColumnWidth(14) = Constants.General.SELL_VALUE
                    End If
                Else
                    ' The two-argument If returns the concatenation whenever it is not Nothing, so
                    ' String.Empty is used only when that value is Nothing.
                    pstrColumnWidth((41 + lintIndex)) = If(de.Value.lobjIScript.Symbol & ValueSeperator & _
                    CType(de.Value.lobjIScript, Utilities.SecurityBase).Series & ValueSeperator & _
                    CStr(de.Value.lintQty) & ScriptSeperator & CType(de.Value.lobjIScript, Utilities.SecurityBase).Name & ValueSeperator, String.Empty)
                End If
                lintIndex += 1
            Next
            pstrColumnWidth(36) = String.Empty
            pstrColumnWidth(13) = String.Empty
            ' Pro orders send fixed Pro values for the indicator, back-office id and client type.
            ' Client orders send Pro_No, the combo text and the effective back-office id chosen as
            ' in ValidateInput.
            If chkProClient.Checked Then
                pstrColumnWidth(23) = Yes_Value
                pstrColumnWidth(17) = PRO_BACKOFFICE_ID
                pstrColumnWidth(31) = PRO
            Else
                pstrColumnWidth(23) = Pro_No
                pstrColumnWidth(31) = cboClientType.Text.Trim
                If ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData Then
                    pstrColumnWidth(17) = ctlbackofficeid.SubUserBackOfficeId
                Else
                    pstrColumnWidth(17) = ctlbackofficeid.MyTextData
                End If
            End If
            pstrColumnWidth(21) = CType(Me.ctlbackofficeid.SubSelectedUserID, String)
            pstrColumnWidth(22) = ObjUserBean.UserId
            pstrColumnWidth(20) = CStr(1)
            pstrColumnWidth(30) = OpenStatus
            pstrColumnWidth(19) = String.Empty
            pstrColumnWidth(32) = String.Empty
            pstrColumnWidth(27) = String.Empty
            pstrColumnWidth(18) = String.Empty
            pstrColumnWidth(33) = String.Empty
            ' Counts every script, the header one included. For example, three rows give 3 here
            ' and two packed entries at slots 42 and 43.
            pstrColumnWidth(38) = pobjScriptColl.Count
            pstrColumnWidth(37) = Constants.General.YESNO_N
            ' The basket name recorded by the last GO, not the combo's current text.
            pstrColumnWidth(41) = mstrBasketOrderNumber
        Catch ex As Exception
            ' The error is logged and passed on, so a partly filled array is never sent.
            Logger.WriteLog("frmAddBasketOrders::GetValuesContract " & ex.Message)
            Throw
        End Try
        Return pstrColumnWidth
    End Function

#End Region

#Region "Basket trade"

    ''' <summary>
    ''' Asks for the user's basket trades with working flag 1 and an empty basket name. Only three
    ''' of the five array slots are filled.
    ''' </summary>
    Private Sub btnGetSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSummary.Click

        Try

            Dim mstrKeys(4), mstrValues(4) As String
            Dim mstrSentString As String = Nothing

            mstrKeys(0) = Constants.OrderBean.f_WorkingFlag
            mstrValues(0) = 1
            mstrKeys(1) = BasketName
            mstrValues(1) = String.Empty
            mstrKeys(2) = USER_KEY
            mstrValues(2) = CStr(ObjUserBean.UserId)

            Dim ResponseReturnedDelegate As New ResponseReturned(AddressOf FillBasketTrade)

            mstrSentString = GetDataFromServer(GetBasketTrades, mstrKeys, mstrValues, False, ResponseReturnedDelegate, False, String.Empty)

        Catch ex As Exception
            Logger.WriteLog("frmAddBasketOrders::btnGetSummary_Click " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The list is cleared before loading, so pressing Get Summary again replaces rows instead of
    ''' adding to them.
    ''' </summary>
    Public Sub FillBasketTrade(ByVal pstrResult As String)
        If Me.InvokeRequired Then Me.BeginInvoke(New ResponseReturned(AddressOf FillBasketTrade), pstrResult) : Return
        Try
            Dim objResponse As RecordHelper = New RecordHelper(pstrResult)
            If objResponse.getField(0, 0) = SUCCESS_FLAG Then
                lsvTrades.ClearObjects()
                lsvTrades.SetMessage(objResponse)

            Else
                ShowMessage(Me, objResponse.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Logger.WriteLog("frmAddBasketOrders::FillBasketTrade " & ex.Message)
        End Try

    End Sub


    Private Sub DetailView(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTrades.DoubleClick
        Try
            If lsvTrades.GetItemCount > 0 Then
                Dim mstrSelectBasketNumber As String = String.Empty
                Dim mstrSelectBasketName As String = String.Empty

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the detail dialog in DetailTrade mode for the single checked trade.
    ''' </summary>
    Private Sub ShowBasketSummary(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        PreparePlaceBasketDetail(TradeType.DetailTrade)

    End Sub

    ''' <summary>
    ''' Because Form_Load turns on check boxes, checked items are used, not selected ones. Exactly
    ''' one must be checked, otherwise a message is shown. Columns are found by name, and an empty
    ''' user id falls back to the logged-in user. Any exception ends the method without a message.
    ''' </summary>
    Private Sub PreparePlaceBasketDetail(ByVal pTradeType As TradeType)

        Try
            Dim lintItemCount As Integer
            Dim mSelectedItem As System.Collections.IList
            Try
                If lsvTrades.CheckBoxes = True Then
                    lintItemCount = lsvTrades.CheckedItems.Count
                    mSelectedItem = lsvTrades.CheckedItems
                Else
                    lintItemCount = lsvTrades.SelectedItems.Count
                    mSelectedItem = lsvTrades.SelectedItems
                End If

                If lintItemCount = 1 Then

                    Dim mstrBasketNumber As String = String.Empty
                    Dim mstrUserId As String = String.Empty
                    Dim mstrAdminUserId As String = String.Empty

                    Dim intIndexOfBasketRefNo As Integer = lsvTrades.GetColumnIndex(BasketRefNoColumn)
                    Dim intIndexOfUserId As Integer = lsvTrades.GetColumnIndex(Constants.OrderBean.f_Field2)
                    Dim intIndexOfAdminUserId As Integer = lsvTrades.GetColumnIndex(AdminUserIdColumn)


                    mstrBasketNumber = mSelectedItem(0).SubItems(intIndexOfBasketRefNo).Text.Trim
                    mstrUserId = mSelectedItem(0).SubItems(intIndexOfUserId).Text.Trim
                    mstrAdminUserId = mSelectedItem(0).SubItems(intIndexOfAdminUserId).Text.Trim

                    Dim lobjFD As frmBasketTradeDetail
                    lobjFD = New frmBasketTradeDetail
                    lobjFD.Flag = pTradeType

                    ' An empty user id in the row falls back to the logged-in user.
                    lobjFD.USID = CStr(IIf(Not String.IsNullOrEmpty(mstrUserId), mstrUserId, ObjUserBean.UserId))
                    lobjFD.AdminUSID = mstrAdminUserId
                    lobjFD.BasketRefNo = mstrBasketNumber
                    ' Shown modally, so this form waits until the detail dialog closes.
                    lobjFD.ShowDialog()

                Else
                    ShowMessage(Me, ResourcesMessagesString(ias_SelectBasketOrder), gstrMyTitle, Text, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
            End Try

        Catch

        End Try


    End Sub


#End Region


    ''' <summary>
    ''' The same single-row path as the summary button, but opens the dialog in CancelOrder mode.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResidualBasket.Click
        PreparePlaceBasketDetail(TradeType.CancelOrder)

    End Sub

#Region "key press"

    ''' <summary>
    ''' Fires even when a child control has focus, because KeyPreview is set on load.
    ''' </summary>
    Private Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The base handler runs first for every message, so these branches act after the default
    ''' processing. The early Return only skips the flag reset at the end. For code 161, a parameter
    ''' of 20 closes the form or defers to HandleRestrictedClose, and 2 restores a minimized form to
    ''' a sizable normal window.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        Select Case m.Msg
            Case 274
                ' Raising the flag makes the next code-161 message skip its first branch and go to
                ' the parameter checks.
                If m.WParam.ToInt32() = 61472 Then
                    mblnMinimizeClicked = True
                    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
                End If
            Case 161
                ' When the flag is clear and the parameter is neither 2 nor 20, values 10 through
                ' 17 return early. That leaves the flag unchanged, but the base handler has
                ' already run.
                If Not mblnMinimizeClicked AndAlso m.WParam <> New IntPtr(2) AndAlso m.WParam <> New IntPtr(20) Then
                    If m.WParam.ToInt32() >= 10 AndAlso Not m.WParam.ToInt32() > 17 Then
                        Return
                    End If
                ElseIf m.WParam = New IntPtr(20) Then
                    If Not IsCloseRestricted Then
                        ' Removed from OpenFormsList before Close, so the shared list no longer
                        ' holds this form.
                        OpenFormsList.Remove(Me)
                        Me.Close()
                    Else
                        HandleRestrictedClose(True)
                    End If
                ElseIf m.WParam = New IntPtr(2) Then
                    If Me.WindowState = FormWindowState.Minimized Then
                        mblnRestored = True
                        Me.WindowState = FormWindowState.Normal
                        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                        Me.Focus()
                    End If
                End If
                mblnMinimizeClicked = False
            Case 279
                ' Acts only when the high word of LParam is 1 and the cursor is further from the
                ' form's left edge than a menu button is wide. For example, with the form at
                ' X=100, the mouse at 150 and a width of 18, the offset of 50 sends the message.
                If (m.LParam.ToInt32() >> 16) = 1 Then
                    If Control.MousePosition.X - Me.Bounds.X > SystemInformation.MenuButtonSize.Width Then
                        SendMessage(Me.Handle, 31, 0, 0)
                    End If
                End If
                m.Result = IntPtr.Zero
        End Select
    End Sub


End Class

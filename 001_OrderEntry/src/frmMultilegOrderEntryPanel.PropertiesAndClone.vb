' A partial form class that keeps a count of order legs and fills a panel with one
' MultiLegOrderEntryControl per contract picked in a multi-select search dialog. onSearchClick
' opens and restricts that dialog and attaches LoadMultiScrips to its SelectionFinished event.
' LoadMultiScrips adds legs until TotalNoLeg reaches TotalLeg, alternating buy and sell, fetching
' a rate and subscribing each leg's unique id, then closes the dialog and detaches itself. The
' pnlBase ControlRemoved handler undoes a leg's count, height and token-list entry. The other
' members copy values between the original and clone transaction forms, fill combo boxes, and wrap
' contract validation with a message box.
Imports GUI
Imports Utilities
Imports Constants
Imports Constants.General
Imports Search
Imports CommonDialog

Partial Public Class frmMultilegOrderEntryPanel
    Inherits cmpForm

#Region "Declarations"

    ''' <summary>
    ''' Number of legs now on pnlBase; LoadMultiScrips raises it through TotalNoLeg and the
    ''' ControlRemoved handler lowers it directly.
    ''' </summary>
    Dim mintTotalNoLeg As Integer
    ''' <summary>
    ''' Cap on legs: LoadMultiScrips adds no leg once TotalNoLeg has reached this value.
    ''' </summary>
    Dim mintTotalLeg As Integer
    ''' <summary>
    ''' Lives only between onSearchClick and the Finally block of LoadMultiScrips, which detaches
    ''' the handler and sets this back to Nothing.
    ''' </summary>
    Private mfrmSearchContracts As frmSearchContracts

#End Region

#Region "Properties"

    Public Property TotalNoLeg As Integer
        Get
            Return mintTotalNoLeg
        End Get
        Set(ByVal Value As Integer)
            mintTotalNoLeg = Value
        End Set
    End Property

    Private Property TotalLeg As Integer
        Get
            Return mintTotalLeg
        End Get
        Set(ByVal Value As Integer)
            mintTotalLeg = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The dialog is shown first and then restricted. Its market starts as equity and is replaced
    ''' by MarketID when MarketID is positive, but the market is locked only for markets other than
    ''' equity and derivative.
    ''' </summary>
    Private Sub onSearchClick(sender As Object, e As EventArgs)
        mfrmSearchContracts = New frmSearchContracts
        mfrmSearchContracts.Caller = Me
        mfrmSearchContracts.ReceiveFunctionName = "LoadMultiScrips"
        mfrmSearchContracts.MultiSelect = True
        mfrmSearchContracts.SetFormDetails()
        mfrmSearchContracts.Show()
        mfrmSearchContracts.Focus()

        mfrmSearchContracts.ExchangeId = enumExchangeType.NSE
        mfrmSearchContracts.FixExchange()

        mfrmSearchContracts.MarketId = MKT_EQUITY_VALUE

        ' MarketID is read after ChangeMarket runs, so the dialog gets whatever value ChangeMarket
        ' leaves.
        ChangeMarket()
        If MarketID > 0 Then
            mfrmSearchContracts.MarketId = MarketID
            If MarketID = MKT_EQUITY_VALUE OrElse MarketID = MKT_DERIVATIVE_VALUE Then

            Else
                mfrmSearchContracts.FixMarket()
            End If

        End If
        ' With more than one control on the panel, the last one added is cast to a leg, and its
        ' symbol pre-fills the search while the capacity group is locked to the form's own.
        If pnlBase.Controls.Count > 1 Then
            Dim ctrl As MultiLegOrderEntryControl = CType(pnlBase.Controls(pnlBase.Controls.Count - 1), MultiLegOrderEntryControl)
            mfrmSearchContracts.CapacityGroup = CapacityGroup
            mfrmSearchContracts.FixCapacityGroup()
            mfrmSearchContracts.FindScrip(ctrl.ScriptDetail.Symbol, EMPTY_STRING, EMPTY_STRING, EMPTY_STRING, EMPTY_STRING, True)
        End If
        mfrmSearchContracts.Activate()
        ' Attached after Show; LoadMultiScrips removes this handler in its Finally block, so each
        ' click pairs one AddHandler with one RemoveHandler once the dialog raises
        ' SelectionFinished.
        AddHandler mfrmSearchContracts.SelectionFinished, AddressOf LoadMultiScrips
    End Sub

    ''' <summary>
    ''' Stores the sub-user detail only when retain-client is on and the user has sub-users; the
    ''' client type is stored on every call.
    ''' </summary>
    Public Sub SetRetainClient()
        If RETAIN_CLIENT AndAlso gobjUser.HasSubUsers = True Then
            If RETAIN_CLIENT = True Then
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = cmbSubUserId.SubUserDetail
            Else
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = EMPTY_STRING
            End If
        End If
        CLIENT_TYPE_OF_PREVIOUS_ORDER = cmbProOrClient.Text
    End Sub

    ''' <summary>
    ''' Re-enables both code boxes on the clone form that DisableOldControls and DisableOldControlsd
    ''' can lock.
    ''' </summary>
    Private Sub EnableCloneTCN()
        gfrmCloneTcn.txtSubUserCode.Enabled = True
        gfrmCloneTcn.txtBackOfficeCode.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies the sub-user code to the clone form and locks it, but only when the global
    ''' transaction counter exceeds 50000000 and the original's code is not blank after trimming;
    ''' otherwise the clone field is left as it is.
    ''' </summary>
    Private Sub DisableOldControls()
        If glngTransactionCounter > 50000000L Then
            If gfrmOriginalTcn.txtSubUserCode.Text.Trim() <> EMPTY_STRING Then
                gfrmCloneTcn.txtSubUserCode.Text = gfrmOriginalTcn.txtSubUserCode.Text
                gfrmCloneTcn.txtSubUserCode.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as DisableOldControls, applied to the back-office code.
    ''' </summary>
    Private Sub DisableOldControlsd()
        If glngTransactionCounter > 50000000L Then
            If gfrmOriginalTcn.txtBackOfficeCode.Text.Trim() <> EMPTY_STRING Then
                gfrmCloneTcn.txtBackOfficeCode.Text = gfrmOriginalTcn.txtBackOfficeCode.Text
                gfrmCloneTcn.txtBackOfficeCode.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives the clone the opposite choice: original index 0 gives clone index 1, and any other
    ''' index, including -1 for no selection, gives 0.
    ''' </summary>
    Private Sub SetCloneProOrClient()
        If gfrmOriginalTcn.cmbProOrClient.SelectedIndex = 0 Then
            gfrmCloneTcn.cmbProOrClient.SelectedIndex = 1
        Else
            gfrmCloneTcn.cmbProOrClient.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Mirror of SetCloneProOrClient, deriving the original form's choice from the clone's.
    ''' </summary>
    Private Sub SetOriginalProOrClient()
        If gfrmCloneTcn.cmbProOrClient.SelectedIndex = 0 Then
            gfrmOriginalTcn.cmbProOrClient.SelectedIndex = 1
        Else
            gfrmOriginalTcn.cmbProOrClient.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Receives the search selection. A Return inside the loop ends processing of the remaining
    ''' scripts, but legs already added stay and the Finally block still closes the dialog.
    ''' </summary>
    Private Sub LoadMultiScrips(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Try
            If e IsNot Nothing AndAlso e.Script IsNot Nothing Then
                Dim objScripts As ScriptCollection = e.Script
                If objScripts.Count > 0 Then
                    Dim objScript As IScript
                    Dim objContract As ContractBase
                    Dim objSecurity As SecurityBase
                    Dim intGroup As Integer
                    For intIndex As Integer = 0 To objScripts.Count - 1
                        ' Checked for every script, and TotalNoLeg rises as legs are added: with
                        ' TotalLeg 4, two legs present and five new scripts picked, only the first
                        ' two new ones can become legs.
                        If TotalNoLeg < TotalLeg Then
                            objScript = objScripts.Item(intIndex)
                            ' ChangeMarket runs for every script except when both the script and
                            ' the current MarketID are equity.
                            If objScript.MarketId = MarketID AndAlso MarketID = MKT_EQUITY_VALUE Then

                            Else
                                ChangeMarket()
                            End If
                            ' Only derivative, equity and currency scripts are accepted; any other
                            ' market shows a message and abandons the rest of the selection.
                            If objScript.MarketId <> MKT_DERIVATIVE_VALUE AndAlso objScript.MarketId <> MKT_EQUITY_VALUE AndAlso Not (objScript.MarketId = MKT_CURRENCY_VALUE) Then
                                MyMessage.Show("", gstrApplicationTitle, Text, CustomDialogIcons.Information)
                                Return
                            End If
                            If objScript.MarketId = MKT_DERIVATIVE_VALUE OrElse objScript.MarketId = MKT_CURRENCY_VALUE Then
                                objContract = CType(objScript, ContractBase)
                                intGroup = CInt(objContract.Group)
                                ' The first contract fills an empty CapacityGroup, and a MarketID
                                ' of 0 takes the contract's market.
                                If String.IsNullOrWhiteSpace(CapacityGroup) Then CapacityGroup = CStr(intGroup)
                                If MarketID = 0 Then MarketID = objContract.MarketId
                                ' Id, exchange and market are joined as text, e.g. Id 123,
                                ' exchange 1, market 2 gives "12312"; this key is what
                                ' mobjTokenList tracks.
                                Dim strUniqueId As String = objContract.Id.ToString() & "" & objContract.ExchangeId.ToString() & "" & objContract.MarketId.ToString()
                                ' A contract whose key is already in mobjTokenList is skipped
                                ' without a message.
                                If objScript.MarketId >= MKT_DERIVATIVE_VALUE AndAlso Not mobjTokenList.Contains(strUniqueId) Then
                                    ' A currency contract whose market differs from MarketID
                                    ' aborts; a derivative contract with a different market is
                                    ' still added.
                                    If Not (MarketID = objScript.MarketId) Then
                                        If objScript.MarketId = MKT_CURRENCY_VALUE Then
                                            MyMessage.Show("", gstrApplicationTitle, Text, CustomDialogIcons.Information)
                                            Return
                                        End If
                                    End If
                                    SuspendLayout()
                                    Dim ctlLeg As New MultiLegOrderEntryControl
                                    ctlLeg.ScriptDetail = objScript
                                    ctlLeg.Market = gobjMarketHelper.GetMarketString(CStr(objContract.MarketId))
                                    ctlLeg.ScripCode = CStr(objContract.Token)
                                    ctlLeg.ScripId = objScript.Name
                                    ctlLeg.Token = CInt(objContract.Id)
                                    ctlLeg.UniqueIdentifier = strUniqueId
                                    ctlLeg.Dock = DockStyle.Bottom
                                    ctlLeg.ExpiryDate = objContract.DisplayExpiryDate
                                    ctlLeg.Qty = CStr(objContract.BoardLotQuantity)
                                    ctlLeg.Rate = CStr(0)
                                    pnlBase.Controls.Add(ctlLeg)
                                    ' Every leg adds 30 to the form height; the ControlRemoved
                                    ' handler subtracts the same amount.
                                    Height += 30
                                    TotalNoLeg += 1
                                    ' Side follows the count after the increment: leg 1 BUY, leg 2
                                    ' SELL, leg 3 BUY.
                                    If TotalNoLeg Mod 2 = 0 Then
                                        ctlLeg.BuySell = SELL
                                    Else
                                        ctlLeg.BuySell = BUY
                                    End If
                                    ' Runs after BuySell is set because the side is passed to the
                                    ' rate call; the result replaces the placeholder rate of 0.
                                    ctlLeg.Rate = GetRatebyCallingServlet(objContract.MarketId, 1, objScript.Id, ctlLeg.BuySell)
                                    SubscribeToken(ctlLeg.UniqueIdentifier)
                                    ' Recording the key here is what lets the Contains check
                                    ' reject the same contract later.
                                    mobjTokenList.Add(ctlLeg.UniqueIdentifier)
                                    ResumeLayout()
                                Else
                                End If
                            ElseIf objScript.MarketId = MKT_EQUITY_VALUE Then
                                ' Equity branch: unlike the derivative branch, any market mismatch
                                ' with MarketID aborts the rest of the selection.
                                objSecurity = CType(objScript, SecurityBase)
                                If MarketID = 0 Then MarketID = objSecurity.MarketId
                                Dim strSecurityId As String = objSecurity.Id.ToString() & "" & objSecurity.ExchangeId.ToString() & "" & objSecurity.MarketId.ToString()
                                If Not mobjTokenList.Contains(strSecurityId) Then
                                    If Not (MarketID = objSecurity.MarketId) Then
                                        MyMessage.Show("", gstrApplicationTitle, Text, CustomDialogIcons.Information)
                                        Return
                                    End If
                                    SuspendLayout()
                                    Dim ctlEquityLeg As New MultiLegOrderEntryControl
                                    ctlEquityLeg.ScriptDetail = objScript
                                    ctlEquityLeg.Market = gobjMarketHelper.GetMarketString(CStr(objSecurity.MarketId))
                                    ctlEquityLeg.ScripCode = CStr(objSecurity.Token)
                                    ctlEquityLeg.ScripId = objSecurity.Name
                                    ctlEquityLeg.Token = CInt(objSecurity.Id)
                                    ctlEquityLeg.UniqueIdentifier = strSecurityId
                                    ctlEquityLeg.Dock = DockStyle.Bottom
                                    ' Equity legs have no expiry, so the field is set to the empty
                                    ' constant.
                                    ctlEquityLeg.ExpiryDate = EMPTY_STRING
                                    ctlEquityLeg.Qty = CStr(objSecurity.BoardLotQuantity)
                                    ctlEquityLeg.Rate = CStr(0)
                                    pnlBase.Controls.Add(ctlEquityLeg)
                                    Height += 30
                                    TotalNoLeg += 1
                                    If TotalNoLeg Mod 2 = 0 Then
                                        ctlEquityLeg.BuySell = SELL
                                    Else
                                        ctlEquityLeg.BuySell = BUY
                                    End If
                                    ctlEquityLeg.Rate = GetRatebyCallingServlet(objSecurity.MarketId, 1, objScript.Id, ctlEquityLeg.BuySell)
                                    SubscribeToken(ctlEquityLeg.UniqueIdentifier)
                                    mobjTokenList.Add(ctlEquityLeg.UniqueIdentifier)
                                    ResumeLayout()
                                Else
                                End If
                            End If
                        End If
                    Next
                    ' Moves focus to the last control added to the panel.
                    If pnlBase.Controls.Count > 1 Then
                        pnlBase.Controls(pnlBase.Controls.Count - 1).Focus()
                    Else
                    End If
                End If
            End If
        Catch ex As Exception
            ' The error is shown and the Finally block still closes the dialog and detaches the
            ' handler.
            MyMessage.Show(ex.Message, EMPTY_STRING, Text, CustomDialogIcons.Error)
        Finally
            ' The sender is the dialog raising the event and is closed through a late-bound call
            ' on Object.
            If sender IsNot Nothing Then sender.Close()
            RemoveHandler mfrmSearchContracts.SelectionFinished, AddressOf LoadMultiScrips
            mfrmSearchContracts = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills parallel seven-slot name and value arrays: slots 0 to 3 always, slot 4 only when
    ''' gblnSendSessionParameter is set, and slots 5 and 6 stay Nothing. Any exception from
    ''' SendHttpRequest yields the empty string instead of propagating.
    ''' </summary>
    Private Shared Function CallRateServlet(ByVal strMarketId As String, ByVal strExchangeId As String, ByVal strToken As String, ByVal strBuySell As String) As String
        Dim strResponse As String
        Dim arrParamNames(6) As String
        Dim arrParamValues(6) As String
        arrParamNames(0) = ""
        arrParamValues(0) = strMarketId
        arrParamNames(1) = ""
        arrParamValues(1) = strExchangeId
        arrParamNames(2) = ""
        arrParamValues(2) = strToken
        arrParamNames(3) = ""
        arrParamValues(3) = strBuySell
        If gblnSendSessionParameter Then
            arrParamNames(4) = ""
            arrParamValues(4) = ""
        End If
        Try
            Dim strResult As String = SendHttpRequest("", arrParamNames, arrParamValues, False, Nothing, False, EMPTY_STRING)
            strResponse = strResult
        Catch ex As Exception
            strResponse = EMPTY_STRING
        End Try
        Return strResponse
    End Function

#Region "Event Handlers"

    ''' <summary>
    ''' Matches removed controls by their upper-cased type name. It lowers the leg count, shrinks
    ''' the form and drops the key, so the same contract can be picked again.
    ''' </summary>
    Private Sub frmMultilegOrderEntry_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles pnlBase.ControlRemoved
        If e.Control.GetType.Name.ToUpper = MULTILEG_ENTRY_CONTROL_ Then
            mintTotalNoLeg -= 1
            Height -= 30
            mobjTokenList.Remove(DirectCast(e.Control, MultiLegOrderEntryControl).UniqueIdentifier)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Calls the five-argument overload with the flags False, False, True. Message type 0 shows an
    ''' exclamation icon and any other type an asterisk; the validity is returned whether or not a
    ''' message was shown.
    ''' </summary>
    Public Function ValidateOrderContract() As Boolean
        Dim blnValid As Boolean
        Dim strMessage As String = EMPTY_STRING
        Dim intMessageType As Integer = 0
        blnValid = ValidateOrderContract(strMessage, intMessageType, False, False, True)
        If strMessage IsNot Nothing AndAlso strMessage.Length > 0 Then
            If intMessageType = 0 Then
                ShowFormMessage(Me, strMessage, gstrApplicationTitle, EMPTY_STRING, MessageBoxIcon.Exclamation)
            Else
                ShowFormMessage(Me, strMessage, gstrApplicationTitle, EMPTY_STRING, MessageBoxIcon.Asterisk)
            End If
        End If
        Return blnValid
    End Function

    ''' <summary>
    ''' Intraday needs gblnIntradayAllowed for employees and for non-admin users without sub-users,
    ''' and is always offered to everyone else. CNC is always added last, so index 0 picks intraday
    ''' when it is present and CNC otherwise.
    ''' </summary>
    Private Sub LoadProductType()
        cmbProductType.Items.Clear()
        If gobjUser.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gobjUser.UserType <> UserBean.USER_TYPE_EMPLOYEE AndAlso Not gobjUser.HasSubUsers Then
            If gblnIntradayAllowed Then cmbProductType.Items.Add(PRODUCT_TYPE_INTRADAY)
        Else
            If gobjUser.UserType = UserBean.USER_TYPE_EMPLOYEE Then
                If gblnIntradayAllowed Then cmbProductType.Items.Add(PRODUCT_TYPE_INTRADAY)
            Else
                cmbProductType.Items.Add(PRODUCT_TYPE_INTRADAY)
            End If
        End If
        cmbProductType.Items.Add(PRODUCT_TYPE_CNC)
        cmbProductType.SelectedIndex = 0
    End Sub

    Private Sub LoadProOrClientCloneTransaction()
        cmbCloneTcnProOrClient.Items.Clear()
        cmbCloneTcnProOrClient.Items.Add(PRO)
        cmbCloneTcnProOrClient.Items.Add(CLIENT)
        ' Index 1 makes CLIENT the default for clone transactions.
        cmbCloneTcnProOrClient.SelectedIndex = 1
    End Sub

    Private Sub LoadQtyMultiplierClientTransaction()
        cmbQtyMultipier.Items.Add(EMPTY_STRING)
        cmbQtyMultipier.Items.Add(x001)
        cmbQtyMultipier.Items.Add(x100)
        cmbQtyMultipier.Items.Add(x1000)
        cmbQtyMultipier.Items.Add(x5000)
        ' Index 1 selects x001, the first entry after the leading blank one.
        cmbQtyMultipier.SelectedIndex = 1
    End Sub

End Class

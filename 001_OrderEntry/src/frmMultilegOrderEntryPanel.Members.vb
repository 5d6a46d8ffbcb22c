''' <summary>
''' Members that the files of frmMultilegOrderEntryPanel use and no file declares.
''' </summary>
Partial Class frmMultilegOrderEntryPanel

    Friend _retainClient As Object

    Friend _selectedTradingExchange As Object

    Friend NotInheritable Class AppCommon
        Public Shared Globals As Object
    End Class

    Friend Const BLANK_SPACE As String = ""

    Friend btnaccgrp As Object

    Friend WithEvents btnbrowse As New GUI.cmpTextbox

    Friend Sub btnbrowse_Click_WhenSelectFromWatch(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
    End Sub

    Friend Sub btnbrowse_Click_WhenSelectFromWatchCash(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
    End Sub

    ''' <summary>
    ''' The submit button. Its work is btnSubmitContract_Click, which the panel also calls under this
    ''' name once a leg is loaded from the market watch.
    ''' </summary>
    Friend Sub btnSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmit.Click
        ' The Handles clause makes btnSubmit a WithEvents field, so the assignment btnSubmit =
        ' btnClearRefine in JoinDesignerControls unhooks this handler from the old button and
        ' hooks it to the designer's button. Clicks on that button arrive here, and a direct call
        ' passes sender and e through unchanged.
        btnSubmitContract_Click(sender, e)
    End Sub

    Friend Const CASH_FLOW_FORMAT As String = "CASH_FLOW_FORMAT"

    Friend Sub ChangeMarket()
    End Sub

    Friend WithEvents chkSpread As New GUI.cmpCheckbox

    Friend chngExState As Object

    Friend chngpro As Object

    Friend Const ClientLimitationIssue As String = "ClientLimitationIssue"

    Friend Sub CloseForm()
    End Sub

    Friend WithEvents cmbacct As New LoginBackOfficeIdControl.BackOffice

    Friend WithEvents cmbAccType As New GUI.cmpCombobox

    Friend WithEvents cmbBOId As New GUI.cmpCombobox

    ''' <summary>
    ''' LoadProOrClientCloneTransaction refills this box with PRO, then CLIENT, and selects index 1,
    ''' so a cloned transaction starts as CLIENT.
    ''' </summary>
    Friend WithEvents cmbCloneTcnProOrClient As New GUI.cmpCombobox

    Friend WithEvents cmbExchangeMain As New GUI.cmpCombobox

    Friend WithEvents cmbMode As New GUI.cmpCombobox

    Friend WithEvents cmbOrderType As New GUI.cmpCombobox

    Friend WithEvents cmbParticipant As New GUI.cmpCombobox

    Friend ReadOnly Property cmbProductType As GUI.cmpCombobox
        Get
            ' LoadProductType clears and fills the box through this alias, so its intraday and CNC
            ' items land in the designer's cboProductType. The alias is read-only and cannot be
            ' pointed at another box.
            Return cboProductType
        End Get
    End Property

    ''' <summary>
    ''' SetRetainClient copies this box's Text into CLIENT_TYPE_OF_PREVIOUS_ORDER on every call,
    ''' whatever the retain setting.
    ''' </summary>
    Friend WithEvents cmbProOrClient As New GUI.cmpCombobox

    ''' <summary>
    ''' LoadQtyMultiplierClientTransaction adds an empty entry, then x001, x100, x1000 and x5000, so
    ''' x001 is index 1 and x5000 is index 4. It does not clear the list first, so a second call
    ''' appends five more entries.
    ''' </summary>
    Friend WithEvents cmbQtyMultipier As New GUI.cmpCombobox

    Friend WithEvents cmbRiskManagement As New GUI.cmpCombobox

    Friend WithEvents cmbseri As New GUI.cmpTextbox

    ''' <summary>
    ''' SetRetainClient reads this only when RETAIN_CLIENT is set and the user has sub-users, and
    ''' its SubUserDetail then becomes BACKOFFICE_ID_OF_PREVIOUS_ORDER.
    ''' </summary>
    Friend WithEvents cmbSubUserId As New LoginBackOfficeIdControl.BackOffice

    Friend Sub cmdpro_Click(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend NotInheritable Class CmpFormH
        Public Shared ReadOnly Property CurrentUser As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                ' The property is evaluated on every read, so each call asks
                ' UtilityLoginDetails.GETInstance again and CmpFormH keeps no copy.
                Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            End Get
        End Property
        Public Shared intSelectedUserToken As Object
        Public Shared objExchangeFactory As Object
    End Class

    Friend WithEvents ctrlbuyside As New LoginBackOfficeIdControl.BackOffice

    ''' <summary>The user logged in.</summary>
    Friend ReadOnly Property CurrentUser As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            ' This reads the global gobjUtilityLoginDetails, whereas CmpFormH.CurrentUser goes
            ' through UtilityLoginDetails.GETInstance, so code that depends on one of these routes
            ' must pick the matching property.
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Friend WithEvents DrpEx As New GUI.cmpTextbox

    ''' <summary>
    ''' VB runs this initializer before the constructor body, so a new combo is built and then
    ''' replaced by cmbContract in JoinDesignerControls before exchanges are filled in. Because the
    ''' field is WithEvents, any Handles DrpExchange handler follows the replacement.
    ''' </summary>
    Friend WithEvents DrpExchange As New GUI.cmpCombobox

    Friend Sub DrpExchange_SelectedValueChanged(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
    End Sub

    Friend WithEvents DrpParticipantCode As New GUI.cmpTextbox

    Friend WithEvents DrpProClient As New GUI.cmpTextbox

    Friend Sub EnableDisableSubuserSettings()
    End Sub

    Friend NotInheritable Class EnumBuySell
        Public Const Buy As String = "Buy"
        Public Const Sell As String = "Sell"
    End Class

    ''' <summary>
    ''' The field is typed Object, so onSearchClick's read of enumExchangeType.NSE is resolved at
    ''' run time. It must hold an object with an NSE member before the search opens.
    ''' </summary>
    Friend enumExchangeType As Object

    Friend Const f_IsSpread As String = "f_IsSpread"

    Friend Const f_TotalLegs As String = "f_TotalLegs"

    Friend Sub FillAlgoParticipantCodes()
    End Sub

    Friend Sub FillParticipantCombo()
    End Sub

    Friend FNO_BuySellParameters As Object

    ''' <summary>
    ''' This defaults to False. LoadProductType offers intraday to employees, and to other users
    ''' without sub-users who are not administrators, only when it is True, so at the default those
    ''' users get CNC alone. Administrators and non-employee users with sub-users always get
    ''' intraday.
    ''' </summary>
    Friend gblnIntradayAllowed As Boolean

    ''' <summary>
    ''' The field is Shared so that the Shared CallRateServlet can read it. One value governs every
    ''' panel, and while it is False the session entry of the rate request stays unset.
    ''' </summary>
    Friend Shared gblnSendSessionParameter As Boolean

    ''' <summary>The name of an exchange, and of a market, by its id.</summary>
    Friend Function GetExchangeString(ByVal p1 As Object) As String
        ' CStr converts the id, so numeric ids are accepted. An object with no conversion to
        ' String throws InvalidCastException.
        Return MyCurrentUserData.ClientExchangeDetail.GetExchangeString(CStr(p1))
    End Function

    Friend Function GetMarketString(ByVal p1 As Object) As String
        Return MyCurrentUserData.ClientExchangeDetail.GetMarketString(CStr(p1))
    End Function

    Friend Function GetRatebyCallingServlet(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' The clone and original windows are reached late-bound. SetCloneProOrClient and
    ''' SetOriginalProOrClient give one window's cmbProOrClient the opposite index of the other's,
    ''' and EnableCloneTCN and the DisableOldControls pair touch txtSubUserCode and
    ''' txtBackOfficeCode, so both fields must be assigned before these run.
    ''' </summary>
    Friend gfrmCloneTcn As Object

    Friend gfrmOriginalTcn As Object

    ''' <summary>
    ''' The counter starts at 0. DisableOldControls and DisableOldControlsd copy and lock the
    ''' original's codes only above 50000000, so at 0, or at exactly 50000000, the clone is left
    ''' alone. At 50000001, each non-blank code is copied.
    ''' </summary>
    Friend glngTransactionCounter As Long

    ''' <summary>
    ''' LoadMultiScrips calls GetMarketString on this object late-bound to set each leg's Market, a
    ''' different route from this class's own GetMarketString. It must be assigned before a
    ''' selection is loaded.
    ''' </summary>
    Friend gobjMarketHelper As Object

    ''' <summary>
    ''' SetRetainClient reads HasSubUsers late-bound, and LoadProductType reads UserType and
    ''' HasSubUsers, so this must be assigned before either runs.
    ''' </summary>
    Friend gobjUser As Object

    ''' <summary>
    ''' This is the title of the messages from LoadMultiScrips and ValidateOrderContract, and it is
    ''' empty until assigned.
    ''' </summary>
    Friend gstrApplicationTitle As String = String.Empty

    Friend Const GT288 As String = "GT288"

    Friend Const GT290 As String = "GT290"

    Friend Const GT300 As String = "GT300"

    Friend Sub HTTPResponseReturned(ByVal pstrResponse As String)
    End Sub

    Friend NotInheritable Class Language
        Public Const OrderValueError As String = "OrderValueError"
        Public Const PlaceOrderClickError As String = "PlaceOrderClickError"
        Public Const SetAtleastOneLegTobePlaced As String = "SetAtleastOneLegTobePlaced"
    End Class

    Friend Sub leg1Accgrp(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Sub leg2accgrp(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Const LSep As String = "LSep"

    Friend Const LSTT1118 As String = "LSTT1118"

    Friend Const LSTT1119 As String = "LSTT1119"

    Friend Const LSTT1345 As String = "LSTT1345"

    Friend Const LSTT139 As String = "LSTT139"

    Friend Const LSTT159 As String = "LSTT159"

    Friend Const LSTT1824 As String = "LSTT1824"

    Friend Const LSTT361 As String = "LSTT361"

    Friend Const LSTT363 As String = "LSTT363"

    Friend Const LSTT364 As String = "LSTT364"

    Friend Const LSTT407 As String = "LSTT407"

    Friend Const LSTT472 As String = "LSTT472"

    Friend Const LSTT473 As String = "LSTT473"

    Friend Const LSTT474 As String = "LSTT474"

    Friend Const LSTT476 As String = "LSTT476"

    Friend Const LSTT477 As String = "LSTT477"

    Friend Const LSTT613 As String = "LSTT613"

    Friend Const LSTT615 As String = "LSTT615"

    Friend Const LSTT664 As String = "LSTT664"

    Friend Const LSTT710 As String = "LSTT710"

    Friend Const LSTT718 As String = "LSTT718"

    Friend Const LSTT832 As String = "LSTT832"

    Friend Const LSTT990 As String = "LSTT990"

    ''' <summary>The legs an order may have: the four the window holds.</summary>
    Friend Const MaxNoOfLegsMultiLeg As Integer = 4

    ''' <summary>What the volume and price checks return for a value that passes.</summary>
    Friend Const MSG_OK As String = Constants.General.NOERROR

    Friend Const MultilegCapacityGroupError As String = "MultilegCapacityGroupError"

    Friend NotInheritable Class MultiLegConstants
        Public Const FORMATTING_ERROR As String = "FORMATTING_ERROR"
    End Class

    Friend NotInheritable Class MultilegModes
        Public Const Modify As String = "Modify"
    End Class

    Friend Const MultilegNoCashError As String = "MultilegNoCashError"

    Friend Const MultilegNSEScriptError As String = "MultilegNSEScriptError"

    Friend NotInheritable Class MyCurrentUser
        Public Const UserLoginId As String = "UserLoginId"
    End Class

    ''' <summary>The signed-in user's exchange tables and order preferences.</summary>
    Friend NotInheritable Class MyCurrentUserData
        ''' <summary>
        ''' The property is Shared and evaluated on each read. JoinDesignerControls fills the
        ''' exchange box from it, and GetExchangeString and GetMarketString resolve names through
        ''' it.
        ''' </summary>
        Public Shared ReadOnly Property ClientExchangeDetail As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            End Get
        End Property
        ''' <summary>
        ''' These Shared fields hold one value for every panel window, so a change made in one
        ''' window is seen by all.
        ''' </summary>
        Public Shared ExchangePrefrence As Long
        Public Shared IsProtPercnTrue As Boolean
        Public Shared ValidateSubUserId As Boolean
    End Class

    ''' <summary>The signed-in user's order limits, read from the user settings; empty where none is set.</summary>
    Friend NotInheritable Class UserConfiguration
        Public Shared ReadOnly Property MaximumQuantity As String
            Get
                ' Each read calls GetValueFromKey anew on the user screen settings connection. The
                ' result is text, so callers must parse it before comparing quantities or values.
                Return UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MaxOrderQuantity, "")
            End Get
        End Property
        Public Shared ReadOnly Property MinimumQuantity As String
            Get
                Return UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MinOrderQuantity, "")
            End Get
        End Property
        Public Shared ReadOnly Property MaximumValue As String
            Get
                Return UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MaxOrderValue, "")
            End Get
        End Property
    End Class

    Friend NO_ERROR As String = String.Empty

    Friend objModifyInfo As Object

    ''' <summary>The panel's order legs.</summary>
    Friend objNewUserControl As MultiLegOrderEntryControl

    ''' <summary>The panel's order legs.</summary>
    Friend objNewUserControlMLEntry As MultiLegOrderEntryControl

    ''' <summary>The panel's order legs.</summary>
    Friend objNewUserControlMLEntry2 As MultiLegOrderEntryControl

    ''' <summary>The panel's order legs.</summary>
    Friend objNewUserControlMLEntry3 As MultiLegOrderEntryControl

    Friend OrderBookResponseHandler As Object

    ''' <summary>
    ''' New Object(99) gives 100 slots, indexes 0 to 99, each Nothing until set.
    ''' </summary>
    Friend OrderPrefSettings As Object() = New Object(99) {}

    Friend PriceManager As Object

    Friend NotInheritable Class ResourceMessageBoxButtons
        Public Const OK As String = "OK"
    End Class

    Friend Sub SaveSettings()
    End Sub

    ''' <summary>
    ''' The function is Shared so that the Shared CallRateServlet can call it without a window.
    ''' CallRateServlet passes the name, both parameter arrays, False, Nothing, False and
    ''' EMPTY_STRING, in that order.
    ''' </summary>
    Friend Shared Function SendHttpRequest(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Sub SetACGroupCombo(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend NotInheritable Class Settings
        Public Shared gControlBOIds As Object
        Public Shared gUserId As Object
    End Class

    ''' <summary>The window's message (the reason its check refuses the order), shown as its other checks show theirs.</summary>
    Friend Sub ShowFormMessage(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pobjIcon As MessageBoxIcon)
        ' Only MessageBoxIcon.Exclamation maps to the Warning icon. Asterisk, which
        ' ValidateOrderContract passes for a nonzero message type, shows as Information, as does
        ' every other icon. The window's Text goes as the third argument, and pobjOwner and
        ' pstrHeading are not read.
        CommonDialog.MyMessage.Show(pstrText, pstrTitle, Text, If(pobjIcon = MessageBoxIcon.Exclamation, CommonDialog.CustomDialogIcons.Warning, CommonDialog.CustomDialogIcons.Information))
    End Sub

    Friend SkipForeColorOverride As Boolean

    ''' <summary>
    ''' The texts of the panel's client-code list. The table's text is not in the tree: each member
    ''' returns a fixed placeholder made from its own name.
    ''' </summary>
    Friend NotInheritable Class StringData
        Friend NotInheritable Class TextValues
            Public Shared Function CpCodeColumn() As String
                ' NameOf is fixed at compile time, so CpCodeColumn() returns "CpCodeColumn", and
                ' renaming a function changes the text it returns.
                Return NameOf(CpCodeColumn)
            End Function
            Public Shared Function CpCodeFilterBackOffice() As String
                Return NameOf(CpCodeFilterBackOffice)
            End Function
            Public Shared Function CpCodeFilterDefaultBackOffice() As String
                Return NameOf(CpCodeFilterDefaultBackOffice)
            End Function
            Public Shared Function CpCodeFilterExchange() As String
                Return NameOf(CpCodeFilterExchange)
            End Function
            Public Shared Function CpCodeFilterMarket() As String
                Return NameOf(CpCodeFilterMarket)
            End Function
            Public Shared Function DefaultItem() As String
                Return NameOf(DefaultItem)
            End Function
            Public Shared Function FilterClose() As String
                Return NameOf(FilterClose)
            End Function
        End Class
    End Class

    Friend Sub SubscribeToken(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>The client box of the order: the designer's one back office box.</summary>
    Friend ReadOnly Property txtBackOfficeId As LoginBackOfficeIdControl.BackOffice
        Get
            ' Every read returns the same control, so setting a property through txtBackOfficeId
            ' changes Panel1 itself.
            Return Panel1
        End Get
    End Property

    Friend x001 As Object

    Friend x100 As Object

    Friend x1000 As Object

    Friend x5000 As Object

End Class

''' <summary>
''' Members that the files of frmDeptOrderEntryPanel use and no file declares.
''' </summary>
Partial Class frmDeptOrderEntryPanel

    Friend NotInheritable Class BaseSettlementType
        Public Const T0 As String = "T0"
        Public Const T1 As String = "T1"
        Public Const T2 As String = "T2"
    End Class

    Friend Function CascadingCombosDeptOrderSide() As Object
        Return Nothing
    End Function

    Friend WithEvents chkCode As New GUI.cmpCheckbox

    Friend WithEvents cmbEnterClientType As New GUI.cmpCombobox

    Friend WithEvents cmbEnterISIN As New GUI.cmpCombobox

    Friend WithEvents cmbEnterMarket As New GUI.cmpCombobox

    Friend WithEvents cmbEnterSecurity As New GUI.cmpCombobox

    Friend WithEvents cmbOrderRetentionStatus As New GUI.cmpCombobox

    ''' <summary>
    ''' Exposes the existing cboSettlementType control under this second name; both names reach the
    ''' same control, so a setting made through one shows through the other.
    ''' </summary>
    Friend ReadOnly Property cmbSettlementType As GUI.cmpCombobox
        Get
            Return cboSettlementType
        End Get
    End Property

    ''' <summary>The client box of the order.</summary>
    Friend ReadOnly Property cntrlLoginBackOfficeId As LoginBackOfficeIdControl.BackOffice
        Get
            Return backofficeClientCombobox
        End Get
    End Property

    ''' <summary>The dealing desk's helpers that the debt panel calls: market ids and messages.</summary>
    Friend NotInheritable Class DearlingDeskTools
        ''' <summary>
        ''' The helper class is nested in a class of the same name, so callers reach it as
        ''' DearlingDeskTools.DearlingDeskTools, as HidePanel does when it shows the server's reply.
        ''' </summary>
        Friend NotInheritable Class DearlingDeskTools
            Public Shared Function GetMarketId(ByVal pstrMarket As String) As String
                ' Passes the market text to the UtilityEMS instance that GetInstance returns and
                ' hands back its id unchanged.
                Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetMarketId(pstrMarket)
            End Function

            ''' <summary>
            ''' Shows a modal box owned by pobjOwner with only an OK button and the given icon, so
            ''' it returns once the user closes it; pstrText is the body and pstrCaption the title
            ''' bar.
            ''' </summary>
            Public Shared Sub Show(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmIcon As MessageBoxIcon)
                MessageBox.Show(pobjOwner, pstrText, pstrCaption, MessageBoxButtons.OK, penmIcon)
            End Sub
        End Class
    End Class

    Friend NotInheritable Class DebtSegment
        Public Const Retail As String = "Retail"
        Public Const Wholesale As String = "Wholesale"
    End Class

    ''' <summary>
    ''' Each constant holds its own name as text; T0, T1 and T2 have the same texts as in
    ''' BaseSettlementType, so a value taken from either class compares equal to the other.
    ''' </summary>
    Friend NotInheritable Class DebtStandard
        Public Const ArithmeticMean As String = "ArithmeticMean"
        Public Const ExternalIRR As String = "ExternalIRR"
        Public Const IPZCB As String = "IPZCB"
        Public Const T0 As String = "T0"
        Public Const T1 As String = "T1"
        Public Const T2 As String = "T2"
    End Class

    Friend DeptOrderBuySell As Object

    ''' <summary>The debt market's symbol and ISIN search boxes.</summary>
    Friend WithEvents txtCode As New GUI.AutoCompleteTextBox
    Friend WithEvents txtIsinSearch As New GUI.AutoCompleteTextBox

    ''' <summary>
    ''' The debt contracts of the masters (ZALVITRO, debt market): their symbols starting with a
    ''' text (all for an empty one); the contract tables hold no ISIN column, so no ISINs.
    ''' </summary>
    Friend NotInheritable Class DeptContractMaster
        ''' <summary>
        ''' Takes the scrip symbols of exchange ZALVITRO and market debt from the shared
        ''' UtilityScript and keeps those whose start matches pstrStart without regard to case: with
        ''' pstrStart "bo", "BOND25" is kept and "XBOND" dropped.
        ''' </summary>
        Public Shared Function GetDeptSymbols(ByVal pstrStart As String) As String()
            Return Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetScriptSymbols(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_DEBT_VALUE)) _
                .Where(Function(s) s.StartsWith(pstrStart, StringComparison.OrdinalIgnoreCase)).ToArray
        End Function
        ''' <summary>
        ''' Hands back a new empty array on each call rather than Nothing, so callers can loop over
        ''' it or read its Length without a null check.
        ''' </summary>
        Public Shared Function GetDeptISINs(ByVal pstrStart As String) As String()
            Return New String() {}
        End Function
    End Class

    Friend WithEvents dtpDateTime As New DateTimePicker

    Friend Function GetOrderKey() As Object
        Return Nothing
    End Function

    Friend WithEvents groupboxCoupon As New GUI.cmpTextbox

    ''' <summary>
    ''' The order checked and filled is sent (a change to the edit servlet, a new order to the order
    ''' servlet) and the server's reply shown; once it is taken the main window is told and the panel
    ''' hidden.
    ''' </summary>
    Friend Sub HidePanel()
        ' Keys and values are built as two parallel lists: AddCommonFields fills both first, then
        ' symbol and expiry date are appended in the same order, so the key at each index names
        ' the value at that index; adding a field to one list alone would misalign every later
        ' pair.
        Dim lobjKeys As New List(Of String), lobjValues As New List(Of String)
        OrderEntry.OrderEntryServer.AddCommonFields(mobjDeptOrderEntry, lobjKeys, lobjValues)
        lobjKeys.AddRange({Constants.OrderBean.f_Symbol, Constants.OrderBean.f_ExpiryDate})
        lobjValues.AddRange({mobjDeptOrderEntry.Symbol, mobjDeptOrderEntry.ExpiryDate})
        Dim lstrMessage As String = String.Empty
        ' SendOrder gets the order and both lists, and its Boolean result alone decides whether
        ' the panel closes.
        Dim lblnSent As Boolean = OrderEntry.OrderEntryServer.SendOrder(mobjDeptOrderEntry, lobjKeys, lobjValues, lstrMessage)
        ' The reply box is shown before the result is checked, so the user sees the message
        ' whether or not the order was taken, and it is modal, so the event and the hiding wait
        ' until it is closed.
        DearlingDeskTools.DearlingDeskTools.Show(Me, lstrMessage, Text, Text, MessageBoxIcon.Information)
        ' On a refused order the panel stays open with its fields intact, so the entry can be
        ' corrected and sent again.
        If lblnSent Then
            ' The event carries the reply text and the buy or sell side; Hide then keeps the panel
            ' and its fields for the next showing instead of closing it.
            RaiseEvent ForceFullOrderSent(lstrMessage, mobjDeptOrderEntry.BuySellIndicator)
            Hide()
        End If
    End Sub

    Friend NotInheritable Class Labels
        Public Const CouponRate As String = "CouponRate"
        Public Const ZeroCoupon As String = "0"
    End Class

    Friend WithEvents lblCoupon As New GUI.cmpLabel

    Friend WithEvents lblEstYieldtoMaturityPercent As New GUI.cmpLabel

    Friend WithEvents lblOrderSide As New GUI.cmpLabel

    Friend NotInheritable Class Literals
        Public Const Compra As String = "Compra"
        Public Const Modificacion As String = "Modificacion"
        Public Const Retail As String = "Retail"
        Public Const Venta As String = "Venta"
        Public Const Wholesale As String = "Wholesale"
    End Class

    Friend NotInheritable Class Messages
        Public Const ACCRDINTSR_PRC_EMP As String = "ACCRDINTSR_PRC_EMP"
        Public Const BACKOFFCI_CNT_EMPTY As String = ""
        Public Const DSCLS_VLMGRT_VLM As String = "DSCLS_VLMGRT_VLM"
        Public Const ENTER_PRICE_MULTIPLE_FACEVALUE As String = "ENTER_PRICE_MULTIPLE_FACEVALUE"
        Public Const ESTIAMTED_CNSDRTN_EMP As String = "ESTIAMTED_CNSDRTN_EMP"
        Public Const ESTIMATED_YIELDMATURITY_EMP As String = "ESTIMATED_YIELDMATURITY_EMP"
        Public Const NG_CDG As String = "NG_CDG"
        Public Const PRICE_LESS_FACEVALUE As String = "PRICE_LESS_FACEVALUE"
        Public Const PRICE_MODULO_ERROR As String = "PRICE_MODULO_ERROR"
        Public Const PRICE_MULTIPLE_FACEVALUE As String = "PRICE_MULTIPLE_FACEVALUE"
    End Class

    Friend NotInheritable Class MessageType
        Public Const SystemMessage As String = "SystemMessage"
    End Class

    Friend Function RequestSequenceNumber() As Object
        Return Nothing
    End Function

    Friend NotInheritable Class Reserve
        Public Const CARACTER_ENTER_LOWER As String = "CARACTER_ENTER_LOWER"
    End Class

    Friend Function ResetSequenceNumber() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns Nothing whatever optional argument is passed, as RequestSequenceNumber,
    ''' ResetSequenceNumber and SetRetentionDate also do.
    ''' </summary>
    Friend Function SetMarket(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function SetRetentionDate(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend SkipBackColorOverride As Object

    Friend SkipForeColorOverride As Object

    ''' <summary>The order's mode: a new order, or the change of one.</summary>
    Friend NotInheritable Class TradeMode
        ''' <summary>
        ''' Add and Edit copy the integer values of OrderEntry.OrderMode.Add and OrderMode.Modify,
        ''' so an integer mode checked against TradeMode.Edit agrees with one checked against
        ''' OrderMode.Modify.
        ''' </summary>
        Public Const Add As Integer = OrderEntry.OrderMode.Add
        Public Const Edit As Integer = OrderEntry.OrderMode.Modify
    End Class

    Friend WithEvents txtACI As New GUI.cmpTextbox

    Friend WithEvents txtDisclosedNomValue As New GUI.cmpTextbox

    Friend WithEvents txtDisponible As New GUI.cmpTextbox

    Friend WithEvents txtEnterPrice As New GUI.cmpTextbox

    Friend WithEvents txtEstConsideration As New GUI.cmpTextbox

    Friend WithEvents txtEstYieldtoMaturityPercent As New GUI.cmpTextbox

    Friend WithEvents txtNegClient As New GUI.cmpTextbox

    Friend WithEvents txtStockFaceValue As New GUI.cmpTextbox

    Friend NotInheritable Class Validation
        Public Const VALID As String = "VALID"
    End Class

End Class

' Fills the futures order entry form from the values on dataSender in one pass inside
' PopulateOrderInputValue. The steps run in a fixed order: order type, contract selector,
' quantity, disclosed quantity, price, protection, client type and back office id, trigger price,
' retention, product type, and finally the contract lookup. Later steps read controls filled by
' earlier ones, such as CmbbxOrderType.Text, TxtBxQty.Text and TxtBxPrice.Text, so the order
' matters. dataSender.Mode chooses the source. Mode 2 copies a stored order book entry. Other
' modes build defaults from OrderPrefSettings, ContractInfo and the BuySellFutures.MWSnapshot
' market watch values.
Imports System.Threading
Imports Constants
Imports KeyMaps
Imports ContractSelector
Imports MiteVia.Utilities.SaveFiles
Imports IndexListColumns

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl


#Region "Methods"

    ''' <summary>
    ''' flag is False only when the order type comes from the order book. With flag True and Mode 1
    ''' the quantity is built from defaults. Any other combination copies dataSender.Volume straight
    ''' into the quantity box.
    ''' </summary>
    Private Sub PopulateOrderInputValue(ByVal flag As Boolean)
        Try
            ' Collects the instrument, symbol, expiry, option type and strike for the selector's
            ' background thread at the end. Thread_Instr is set in the selector step below; the
            ' other fields are filled only when a new contract must be loaded.
            Dim structThread As New ContractSelector.ContractSelector.structScripDetails
            Dim quantity As Integer
            ' Order book entries with flag False take the order type from the stored order instead
            ' of from preferences.
            If (Not flag AndAlso dataSender.Mode = 2) Then 'Order book 
                ' A BuySellIndicator equal to a.fn.퀮큥() or a.fn.퀮큔() makes the combo show the
                ' rollover type name from GetOrdTypeAsString instead of BookType.
                If (dataSender.BuySellIndicator = a.fn.퀮큥() OrElse dataSender.BuySellIndicator = a.fn.퀮큔()) Then
                    CmbbxOrderType.Text = GetOrdTypeAsString(General.ORDER_TYPE_RollOver_VALUE)
                Else

                    CmbbxOrderType.Text = dataSender.BookType
                End If
                TxtBxRemarks.Text = dataSender.UserRemarks
            Else
                ' Starts from a.fn.퀈() and is replaced by the trimmed OrdType preference when that
                ' preference is not empty.
                Dim defaultOrderType As String = a.fn.퀈()
                If ((Not String.IsNullOrEmpty(dataSender.OrderPrefSettings(OrderPrefFieldSequence.OrdType).Trim()))) Then
                    defaultOrderType = dataSender.OrderPrefSettings(OrderPrefFieldSequence.OrdType).Trim()
                End If
                ' The preference is applied only when the combo has items and a value other than
                ' a.fn.퀈() was found. Otherwise ClearInputFields resets the form.
                If ((CmbbxOrderType.Items.Count > 0) AndAlso (defaultOrderType <> a.fn.퀈())) Then
                    Me.CmbbxOrderType.Text = defaultOrderType
                    ' If the combo reads back a.fn.퀈() after the assignment, the preferred type
                    ' did not take, and the fields are reset as if no preference existed.
                    If (CmbbxOrderType.Text = a.fn.퀈()) Then
                        ClearInputFields()
                    End If
                Else
                    ClearInputFields()
                End If
            End If

            ' The selector is enabled before its properties are set. Order book mode disables it
            ' again further down.
            If Not CntrlSelector.Enabled Then CntrlSelector.Enabled = True

            If (dataSender.InstrumentName.Trim <> a.fn.퀈()) Then
                ' DoNotFireAnyEvents is raised only around the InstrumentName assignment and
                ' lowered right after. SelectFirstExpiryDate and Name are therefore set with
                ' events allowed again.
                CntrlSelector.DoNotFireAnyEvents = True
                ' When the selector already shows this instrument, mlbnIsSameMkt holds, and this
                ' is not an order book entry, the selector is left untouched and Thread_Instr gets
                ' a.fn.퀈() instead of the instrument name.
                If CntrlSelector.InstrumentName = dataSender.InstrumentName AndAlso mlbnIsSameMkt AndAlso (Not dataSender.Mode = 2) Then
                    structThread.Thread_Instr = a.fn.퀈()
                Else
                    CntrlSelector.InstrumentName = dataSender.InstrumentName
                    structThread.Thread_Instr = dataSender.InstrumentName
                End If
                CntrlSelector.DoNotFireAnyEvents = False
                CntrlSelector.SelectFirstExpiryDate = False
                CntrlSelector.Name = dataSender.Name
            Else
                ' With no instrument on dataSender, both the selector and structThread take
                ' a.fn.퀮퀳().
                CntrlSelector.InstrumentName = a.fn.퀮퀳()
                structThread.Thread_Instr = a.fn.퀮퀳()
                CntrlSelector.DoNotFireAnyEvents = False
                CntrlSelector.SelectFirstExpiryDate = False
                CntrlSelector.Name = dataSender.Name
            End If
            ' Order book entries keep the contract fixed. The contract check at the end can still
            ' enable the selector again when it starts a background load.
            If (dataSender.Mode = 2) Then
                CntrlSelector.Enabled = False
            End If

            ' Qty
            quantity = 1
            ' quantity is the lot size used by both the quantity and disclosed quantity steps. It
            ' is 1 by default, or ContractInfo.BoardLotQuantity for the derivative market or the
            ' single exchange id tested here.
            If (Not dataSender.ContractInfo Is Nothing) Then
                If (dataSender.Market = General.MKT_DERIVATIVE OrElse dataSender.Exchange = General.EX_NCDEX) Then
                    quantity = dataSender.ContractInfo.BoardLotQuantity
                End If
            End If
            ' Only a Mode 1 call with flag True builds a quantity from defaults; every other call
            ' copies dataSender.Volume as it is.
            If (flag AndAlso (dataSender.Mode = 1)) Then 'Not Order Book flag = true for watchlist  
                'Place Naked order			
                If (dataSender.ReverseOrder AndAlso IsNumeric(dataSender.Volume)) AndAlso CLng(dataSender.Volume) > 0 Then
                    TxtBxQty.Text = dataSender.Volume
                Else
                    ' LeaveQtyBlank or a best-price entry puts a.fn.퀈() in the quantity box and
                    ' skips all default quantity logic.
                    If (BuySellFutures.LeaveQtyBlank OrElse (dataSender.IsBestPrice)) Then
                        TxtBxQty.Text = a.fn.퀈()
                    Else
                        ' With no ContractInfo, the quantity box keeps its earlier text on this
                        ' path.
                        If Not dataSender.ContractInfo Is Nothing Then
                            ' When the contract has no default settings of its own, the DefaultQty
                            ' preference picks the source. Otherwise the contract's defaultQTY is
                            ' used, but only when it is numeric.
                            If (Not dataSender.ContractInfo.IsDefaultOrdSettings) Then
                                If (dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultQty) = General.PickfromMktWatch) Then
                                    ' Only an exact match with General.BUY counts as a buy; any
                                    ' other indicator is treated as a sell. A buy takes the
                                    ' snapshot ask quantity and a sell the bid quantity, falling
                                    ' back to one lot when that quantity is not above zero.
                                    If (dataSender.BuySellIndicator = General.BUY) Then
                                        If CDbl(BuySellFutures.MWSnapshot.GetAskQtyFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)) > 0 Then
                                            TxtBxQty.Text = BuySellFutures.MWSnapshot.GetAskQtyFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)
                                        Else
                                            TxtBxQty.Text = quantity
                                        End If
                                    Else

                                        If CDbl(BuySellFutures.MWSnapshot.GetBidQtyFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)) > 0 Then
                                            TxtBxQty.Text = BuySellFutures.MWSnapshot.GetBidQtyFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)
                                        Else
                                            TxtBxQty.Text = quantity
                                        End If
                                    End If
                                Else
                                    ' The derivative market watch choice always uses exactly one
                                    ' lot.
                                    If (dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultQty) = General.PickfromDervMktWatch) Then
                                        TxtBxQty.Text = quantity
                                    Else
                                        If (dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultQty) = General.PickfromDefSet) Then
                                            ' Quantity is lots times lot size. A DefaultLotSize
                                            ' preference of 3 with a BoardLotQuantity of 50 gives
                                            ' 150. A blank or non-positive preference gives one
                                            ' lot.
                                            If (dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultLotSize).Trim <> a.fn.퀈()) AndAlso (CDbl(dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultLotSize)) > 0) Then
                                                Dim noOfLots As Integer = CInt(dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultLotSize))
                                                TxtBxQty.Text = noOfLots * quantity
                                            Else
                                                TxtBxQty.Text = quantity
                                            End If
                                        Else
                                            ' Any other DefaultQty value also falls back to one
                                            ' lot.
                                            TxtBxQty.Text = quantity
                                        End If
                                    End If
                                End If
                            Else
                                ' defaultQTY is copied only when numeric; otherwise the box keeps
                                ' its previous text.
                                If (IsNumeric(dataSender.ContractInfo.defaultQTY)) Then
                                    TxtBxQty.Text = dataSender.ContractInfo.defaultQTY
                                End If
                            End If

                        End If
                    End If
                End If
            Else
                ' Order book entries arrive here too, so a stored order's volume is shown
                ' unchanged.
                TxtBxQty.Text = dataSender.Volume
            End If

            'Populate Disclosed Qty on the basis of default order settings
            If (dataSender.ExchangeID <> General.EX_NSE_VALUE OrElse (Not dataSender.MarketID = General.MKT_DERIVATIVE_VALUE)) Then
                If Not dataSender.ContractInfo Is Nothing Then
                    If (Not dataSender.ContractInfo.IsDefaultOrdSettings) Then
                        ' With no DisclosedQualPer preference, or one not above zero, TxtBxDQty is
                        ' left untouched.
                        Dim defaultDqPerc As Double = 0
                        Dim defaultQty As Integer = 1
                        Dim defaultDqQty As Integer = 1
                        If Not String.IsNullOrEmpty(dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultDisclosedQualPer).Trim()) Then
                            defaultDqPerc = CDbl(dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultDisclosedQualPer))
                        End If

                        If (defaultDqPerc > 0) Then
                            ' The disclosed quantity is a percentage of the value just placed in
                            ' TxtBxQty, so this step must follow the quantity step. A blank
                            ' quantity leaves TxtBxDQty unchanged.
                            If Not String.IsNullOrEmpty(TxtBxQty.Text.Trim()) Then
                                defaultQty = CLng(TxtBxQty.Text)
                                defaultDqQty = CLng(TxtBxQty.Text)
                                ' The Double product is rounded when it is assigned to the Integer
                                ' variable. For example, a quantity of 1000 at 12 percent gives
                                ' 120.
                                defaultDqQty = defaultQty * (defaultDqPerc / 100)

                                'check whether DQ Qty is a multiple of Lot
                                Dim tempNoOfLots As Integer = defaultDqQty Mod quantity
                                If (Not tempNoOfLots = 0) Then
                                    If (defaultDqQty < quantity) Then 'If less than one lot
                                        defaultDqQty = quantity
                                    Else
                                        defaultDqQty += (quantity - tempNoOfLots)
                                    End If
                                End If
                                ' TxtBxDQty is written only on this path or from defaultDQ below;
                                ' on every other path it keeps its earlier value.
                                TxtBxDQty.Text = defaultDqQty
                            End If
                        End If
                    Else
                        ' Contract-level defaults supply defaultDQ directly, without lot rounding,
                        ' when it is numeric.
                        If (IsNumeric(dataSender.ContractInfo.defaultDQ)) Then
                            TxtBxDQty.Text = dataSender.ContractInfo.defaultDQ
                        End If
                    End If
                End If
            End If
            ' Order book entries replace any computed value with the stored DisclosedVolume, under
            ' the same exchange and market condition as above.
            If (dataSender.Mode = 2) Then
                If (dataSender.ExchangeID <> General.EX_NSE_VALUE OrElse (Not dataSender.MarketID = General.MKT_DERIVATIVE_VALUE)) Then
                    TxtBxDQty.Text = dataSender.DisclosedVolume
                End If
            End If
            If (dataSender.Mode = 2) Then
                ' Commodity entries on the two exchange ids tested here keep the stored price text
                ' and may gain a suffix. This applies when the contract's NegativeFlag differs
                ' from a.fn.큚().
                If ((dataSender.ExchangeID = General.EX_ZALVITRO_VALUE OrElse dataSender.ExchangeID = General.EX_NSE_VALUE) AndAlso dataSender.MarketID = General.MKT_COMMODITIES_VALUE AndAlso (Not dataSender.ContractInfo Is Nothing) AndAlso (Not dataSender.ContractInfo.NegativeFlag = a.fn.큚())) Then
                    ' IndexOf below 1 means a.fn.퀈퀞() is absent or in the first position; only
                    ' then is a suffix chosen by DecimalLocator appended. A locator outside 1 to 4
                    ' leaves TxtBxPrice as it was.
                    If (dataSender.Price.IndexOf(a.fn.퀈퀞()) < 1) Then
                        If (Not dataSender.ContractInfo Is Nothing) Then
                            If (dataSender.ContractInfo.DecimalLocator = 1) Then
                                TxtBxPrice.Text = String.Concat(dataSender.Price, a.fn.퀕퀊())
                            ElseIf dataSender.ContractInfo.DecimalLocator = 2 Then
                                TxtBxPrice.Text = String.Concat(dataSender.Price, a.fn.퀕퀥())
                            ElseIf (dataSender.ContractInfo.DecimalLocator = 3) Then
                                TxtBxPrice.Text = String.Concat(dataSender.Price, a.fn.퀕퀨())
                            ElseIf (dataSender.ContractInfo.DecimalLocator = 4) Then
                                TxtBxPrice.Text = String.Concat(dataSender.Price, a.fn.퀕퀾())
                            End If
                        End If
                    Else
                        TxtBxPrice.Text = dataSender.Price
                    End If
                Else
                    ' Every other order book entry parses the stored price. CDbl throws on
                    ' non-numeric text, and the catch at the end then stops the whole pass.
                    Dim priceValue As Double = CDbl(dataSender.Price)
                    ' AndAlso binds tighter than OrElse. The price is therefore formatted when it
                    ' is above zero, or when it is below zero for a contract whose NegativeFlag
                    ' equals a.fn.큚(). Zero goes to the else branch.
                    If (priceValue > 0 OrElse priceValue < 0 AndAlso (Not dataSender.ContractInfo Is Nothing) AndAlso dataSender.ContractInfo.NegativeFlag = a.fn.큚()) Then
                        ' Currency uses the a.fn.퀕큧() format. Commodities on the two exchanges
                        ' tested use a format chosen by DecimalLocator. All other cases use
                        ' a.fn.퀕퀪(). Locator 4 shares the currency format and locator 2 shares the
                        ' fallback format.
                        If (dataSender.MarketID = General.MKT_CURRENCY_VALUE) Then
                            TxtBxPrice.Text = String.Format(a.fn.퀕큧(), priceValue)
                        Else
                            ' For ZALVITRO or NSE commodities the decimals follow DecimalLocator. The
                            ' exchange is read from CmbBxExch, not from dataSender.
                            If (LoginInfo.EMS.GetMarketId(dataSender.Market) = General.MKT_COMMODITIES_VALUE AndAlso (BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_ZALVITRO_VALUE OrElse BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_NSE_VALUE)) Then
                                If (Not dataSender.ContractInfo Is Nothing) Then
                                    If (dataSender.ContractInfo.DecimalLocator = 1) Then
                                        TxtBxPrice.Text = String.Format(a.fn.퀕큫(), priceValue)
                                    ElseIf dataSender.ContractInfo.DecimalLocator = 2 Then
                                        TxtBxPrice.Text = String.Format(a.fn.퀕퀪(), priceValue)
                                    ElseIf (dataSender.ContractInfo.DecimalLocator = 3) Then
                                        TxtBxPrice.Text = String.Format(a.fn.퀕퀢(), priceValue)
                                    ElseIf (dataSender.ContractInfo.DecimalLocator = 4) Then
                                        TxtBxPrice.Text = String.Format(a.fn.퀕큧(), priceValue)
                                    End If
                                Else
                                    TxtBxPrice.Text = String.Format(a.fn.퀕퀪(), priceValue)
                                End If
                            Else
                                TxtBxPrice.Text = String.Format(a.fn.퀕퀪(), priceValue)
                            End If
                        End If
                    Else
                        ' For a zero price, or a negative one that NegativeFlag does not allow,
                        ' only an SL order copies the raw price text; other types keep whatever
                        ' TxtBxPrice held.
                        If (CmbbxOrderType.Text = General.ORDER_TYPE_SL) Then
                            TxtBxPrice.Text = dataSender.Price
                        End If
                    End If
                End If
                ' A market order whose price box holds numeric zero has the price box disabled.
                If (CmbbxOrderType.Text = General.ORDER_TYPE_MKT) AndAlso IsNumeric(TxtBxPrice.Text) AndAlso CDbl(TxtBxPrice.Text) = 0 Then
                    TxtBxPrice.Enabled = False
                End If
            Else
                ' Outside the order book, a missing ContractInfo means the price box is not set at
                ' all.
                If (Not dataSender.ContractInfo Is Nothing) Then
                    ' MKT and SLM orders go to the placeholder branch below. Other types start
                    ' from dataSender.Price, which the default logic may replace.
                    If (CmbbxOrderType.Text <> General.ORDER_TYPE_MKT AndAlso CmbbxOrderType.Text <> General.ORDER_TYPE_SLM) Then
                        TxtBxPrice.Text = dataSender.Price
                        ' Only LIMIT and SL, compared trimmed and case-insensitively, look up a
                        ' default price.
                        If (CmbbxOrderType.Text.Trim.ToUpper = General.ORDER_TYPE_LIMIT.ToUpper OrElse _
                            CmbbxOrderType.Text.Trim.ToUpper = General.ORDER_TYPE_SL.ToUpper) Then
                            Dim defaultValue As Double = 0
                            'Default Price 
                            If dataSender.BuySellIndicator = General.BUY.ToUpper() Then
                                If (CDbl(BuySellFutures.MWSnapshot.GetAskPriceFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)) > 0 OrElse (CDbl(BuySellFutures.MWSnapshot.GetAskPriceFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)) <= 0 AndAlso (Not dataSender.ContractInfo Is Nothing) AndAlso dataSender.ContractInfo.NegativeFlag = a.fn.큚())) Then
                                    'CHANGED TO ASK PRICE
                                    defaultValue = BuySellFutures.MWSnapshot.GetAskPriceFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)
                                End If
                            Else
                                If (CDbl(BuySellFutures.MWSnapshot.GetBidPriceFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)) > 0 OrElse (CDbl(BuySellFutures.MWSnapshot.GetBidPriceFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)) <= 0 AndAlso (Not dataSender.ContractInfo Is Nothing) AndAlso dataSender.ContractInfo.NegativeFlag = a.fn.큚())) Then
                                    'CHANGED TO BID PRICE
                                    defaultValue = BuySellFutures.MWSnapshot.GetBidPriceFromHash(dataSender.Token, dataSender.ExchangeID, dataSender.MarketID)
                                End If
                            End If

                            ' Contract defaults override the snapshot: any numeric defaultPrice
                            ' replaces defaultValue, including zero, which then sends the flow to
                            ' the fallback below.
                            If (dataSender.ContractInfo.IsDefaultOrdSettings) Then
                                If (CmbbxOrderType.Text <> General.ORDER_TYPE_MKT AndAlso CmbbxOrderType.Text <> General.ORDER_TYPE_SLM) Then
                                    If IsNumeric(dataSender.ContractInfo.defaultPrice) Then
                                        defaultValue = dataSender.ContractInfo.defaultPrice
                                    End If
                                End If
                            End If

                            ' A usable default is formatted with the same market and
                            ' DecimalLocator rules as the order book branch.
                            If (defaultValue > 0 OrElse (defaultValue < 0 AndAlso (Not dataSender.ContractInfo Is Nothing) AndAlso dataSender.ContractInfo.NegativeFlag = a.fn.큚())) Then
                                If (dataSender.MarketID = General.MKT_CURRENCY_VALUE) Then
                                    TxtBxPrice.Text = String.Format(a.fn.퀕큧(), defaultValue)
                                Else
                                    If (LoginInfo.EMS.GetMarketId(dataSender.Market) = General.MKT_COMMODITIES_VALUE AndAlso (BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_ZALVITRO_VALUE OrElse BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_NSE_VALUE)) Then
                                        If (Not dataSender.ContractInfo Is Nothing) Then
                                            If (dataSender.ContractInfo.DecimalLocator = 1) Then
                                                TxtBxPrice.Text = String.Format(a.fn.퀕큫(), defaultValue)
                                            ElseIf dataSender.ContractInfo.DecimalLocator = 2 Then
                                                TxtBxPrice.Text = String.Format(a.fn.퀕퀪(), defaultValue)
                                            ElseIf (dataSender.ContractInfo.DecimalLocator = 3) Then
                                                TxtBxPrice.Text = String.Format(a.fn.퀕퀢(), defaultValue)
                                            ElseIf (dataSender.ContractInfo.DecimalLocator = 4) Then
                                                TxtBxPrice.Text = String.Format(a.fn.퀕큧(), defaultValue)
                                            End If
                                        Else
                                            TxtBxPrice.Text = String.Format(a.fn.퀕퀪(), defaultValue)
                                        End If
                                    Else
                                        TxtBxPrice.Text = String.Format(a.fn.퀕퀪(), defaultValue)
                                    End If
                                End If
                            Else
                                ' With no usable default, a positive dataSender.Price, or a
                                ' negative one that NegativeFlag allows, is kept. Otherwise a
                                ' placeholder from a.fn is chosen by market and DecimalLocator;
                                ' locator 4 shares the currency placeholder and locator 2 the
                                ' fallback.
                                If (IsNumeric(dataSender.Price) AndAlso (CDbl(dataSender.Price) > 0 OrElse (CDbl(dataSender.Price) < 0 AndAlso (Not dataSender.ContractInfo Is Nothing) AndAlso dataSender.ContractInfo.NegativeFlag = a.fn.큚()))) Then
                                    TxtBxPrice.Text = dataSender.Price
                                Else
                                    If (dataSender.MarketID = General.MKT_CURRENCY_VALUE) Then
                                        TxtBxPrice.Text = a.fn.큲퀂()
                                    Else
                                        If (LoginInfo.EMS.GetMarketId(dataSender.Market) = General.MKT_COMMODITIES_VALUE AndAlso (BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_ZALVITRO_VALUE OrElse BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_NSE_VALUE)) Then
                                            If (Not dataSender.ContractInfo Is Nothing) Then
                                                If (dataSender.ContractInfo.DecimalLocator = 1) Then
                                                    TxtBxPrice.Text = a.fn.큵큗()
                                                ElseIf dataSender.ContractInfo.DecimalLocator = 2 Then
                                                    TxtBxPrice.Text = a.fn.큨()
                                                ElseIf (dataSender.ContractInfo.DecimalLocator = 3) Then
                                                    TxtBxPrice.Text = a.fn.퀮쿽()
                                                ElseIf (dataSender.ContractInfo.DecimalLocator = 4) Then
                                                    TxtBxPrice.Text = a.fn.큲퀂()
                                                End If
                                            Else
                                                TxtBxPrice.Text = a.fn.큨()
                                            End If
                                        Else
                                            TxtBxPrice.Text = a.fn.큨()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' MKT and SLM orders get the same placeholder choice as the fallback
                        ' above.
                        If (dataSender.MarketID = General.MKT_CURRENCY_VALUE) Then
                            TxtBxPrice.Text = a.fn.큲퀂()
                        Else
                            If (LoginInfo.EMS.GetMarketId(dataSender.Market) = General.MKT_COMMODITIES_VALUE AndAlso (BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_ZALVITRO_VALUE OrElse BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_NSE_VALUE)) Then
                                If (Not dataSender.ContractInfo Is Nothing) Then
                                    If (dataSender.ContractInfo.DecimalLocator = 1) Then
                                        TxtBxPrice.Text = a.fn.큵큗()
                                    ElseIf dataSender.ContractInfo.DecimalLocator = 2 Then
                                        TxtBxPrice.Text = a.fn.큨()
                                    ElseIf (dataSender.ContractInfo.DecimalLocator = 3) Then
                                        TxtBxPrice.Text = a.fn.퀮쿽()
                                    ElseIf (dataSender.ContractInfo.DecimalLocator = 4) Then
                                        TxtBxPrice.Text = a.fn.큲퀂()
                                    End If
                                Else
                                    TxtBxPrice.Text = a.fn.큨()
                                End If
                            Else
                                TxtBxPrice.Text = a.fn.큨()
                            End If
                        End If
                    End If

                End If
            End If

            'Protection
            If (dataSender.Mode = 1) Then
                ' Protection is set only in Mode 1. A selector MarketId of General.MKT_SLB_VALUE
                ' clears and disables it; this value is read from CntrlSelector, not from
                ' dataSender.
                If (CntrlSelector.MarketId = General.MKT_SLB_VALUE) Then
                    TxtBxProtection.Text = a.fn.퀈()
                    TxtBxProtection.Enabled = False
                Else
                    ' The negated test is true for MKT, LIMIT, SL and SLM. Any other order type
                    ' just clears the protection box.
                    If Not (CmbbxOrderType.Text <> General.ORDER_TYPE_MKT AndAlso CmbbxOrderType.Text <> General.ORDER_TYPE_LIMIT AndAlso _
                       CmbbxOrderType.Text <> General.ORDER_TYPE_SL) OrElse CmbbxOrderType.Text = General.ORDER_TYPE_SLM Then
                        ' Defaults apply only when the price box is blank or numeric zero. A
                        ' non-zero price leaves the protection box as it was.
                        If (TxtBxPrice.Text.Trim = a.fn.퀈() OrElse (IsNumeric(TxtBxPrice.Text) AndAlso CDbl(TxtBxPrice.Text) = 0)) Then
                            ' A LIMIT order with no price, on a contract whose NegativeFlag equals
                            ' a.fn.큚(), gets protection cleared and disabled.
                            If (CmbbxOrderType.Text = General.ORDER_TYPE_LIMIT AndAlso _
                                (Not dataSender.ContractInfo Is Nothing) AndAlso _
                               (dataSender.ContractInfo.NegativeFlag = a.fn.큚())) Then
                                If ((IsNumeric(TxtBxPrice.Text) AndAlso CDbl(TxtBxPrice.Text) = 0) OrElse TxtBxPrice.Text.Trim = a.fn.퀈()) Then
                                    TxtBxProtection.Text = a.fn.퀈()
                                    TxtBxProtection.Enabled = False
                                End If
                            Else
                                ' Otherwise the box is enabled and cleared, then given the
                                ' DefaultProtectionPerc preference. The contract's defaultProtPer
                                ' replaces it when contract defaults are on and that value is
                                ' numeric and non-zero.
                                TxtBxProtection.Enabled = True
                                TxtBxProtection.Text = a.fn.퀈()
                                Dim defaultProt As String = a.fn.퀈()
                                If (Not String.IsNullOrEmpty(dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultProtectionPerc).Trim())) Then
                                    defaultProt = dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultProtectionPerc).Trim()
                                End If
                                If defaultProt <> a.fn.퀈() Then
                                    TxtBxProtection.Text = defaultProt
                                End If
                                If (Not dataSender.ContractInfo Is Nothing) Then
                                    If (dataSender.ContractInfo.IsDefaultOrdSettings) Then
                                        If (Not String.IsNullOrWhiteSpace(dataSender.ContractInfo.defaultProtPer)) Then
                                            If (IsNumeric(dataSender.ContractInfo.defaultProtPer)) Then
                                                If (CDec(dataSender.ContractInfo.defaultProtPer) <> 0) Then

                                                    TxtBxProtection.Text = dataSender.ContractInfo.defaultProtPer
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Else
                        Me.TxtBxProtection.Text = a.fn.퀈()

                    End If
                End If
            End If

            ' Client type, And Back Office Id 
            Dim isProClient As Boolean = False
            ' isProClient and proClientId come from preferences and feed the back office id
            ' choices below. CBool throws on text it cannot convert, which ends the pass in the
            ' catch.
            Dim proClientId As String = a.fn.퀈()
            If ((Not String.IsNullOrEmpty(dataSender.OrderPrefSettings(OrderPrefFieldSequence.ProClient).Trim()))) Then
                isProClient = CBool(dataSender.OrderPrefSettings(OrderPrefFieldSequence.ProClient).Trim())
            End If
            If (Not String.IsNullOrEmpty(dataSender.OrderPrefSettings(OrderPrefFieldSequence.ProClientId).Trim())) Then
                proClientId = dataSender.OrderPrefSettings(OrderPrefFieldSequence.ProClientId).Trim()
            End If
            ' An IVRS login skips all client type and back office logic and fixes the id to
            ' IVRS_UserLoginId.
            If (Not BuySellFutures.IsIVRSLogin) Then

                ' Mode 1 sets the client type from preferences; other modes take it from
                ' dataSender.
                If (dataSender.Mode = 1) Then
                    Dim defaultClientType As String = a.fn.퀈()
                    If ((Not String.IsNullOrEmpty(dataSender.OrderPrefSettings(OrderPrefFieldSequence.ClientType).Trim()))) Then
                        defaultClientType = dataSender.OrderPrefSettings(OrderPrefFieldSequence.ClientType).Trim()
                    End If
                    ' Under IS_DMA the client type combo is locked and the branch code enabled.
                    If (LoginBackOfficeIdControl.BackOffice.IS_DMA) Then
                        CmbbxClntType.Enabled = False
                        If dataSender.Mode = 2 Then
                            CmbbxBrnchCde.Enabled = False
                        Else
                            CmbbxBrnchCde.Enabled = True
                        End If
                    Else
                        ' Without DMA the branch code is locked and the back office id cleared
                        ' before the preferred client type is applied. Client and institution
                        ' types enable the back office id entry; any other type disables it.
                        CmbbxBrnchCde.Enabled = False
                        LoginBackOfficeId.SetTxtBackOfficeId = a.fn.퀈()
                        If (defaultClientType.Trim() <> a.fn.퀈()) Then
                            CmbbxClntType.Text = defaultClientType
                            If (CmbbxClntType.Text.Trim = General.CLIENT OrElse CmbbxClntType.Text.Trim = General.INSTITUTION) Then
                                LoginBackOfficeId.Enabled = True
                            Else
                                LoginBackOfficeId.Enabled = False
                            End If
                        Else
                            ' With no preferred client type, CLIENT is chosen unless the pro flag
                            ' is off while a pro client id is set. In that one case the combo
                            ' keeps its current type.
                            If ((Not isProClient) AndAlso (proClientId.Trim() = a.fn.퀈())) Then
                                CmbbxClntType.Text = General.CLIENT
                            ElseIf (isProClient AndAlso (defaultClientType.Trim() = a.fn.퀈())) Then
                                'if Client type is not selected from the "Defaults"
                                CmbbxClntType.Text = General.CLIENT
                            End If
                            LoginBackOfficeId.Enabled = True
                        End If
                    End If
                Else
                    ' A pro-client order shows PRO and locks the participant code.
                    If (dataSender.ProClientIndicator) Then
                        CmbbxClntType.Text = General.PRO
                        CmbbxPartCode.Enabled = False
                    Else
                        CmbbxClntType.Text = dataSender.ClientType
                    End If
                End If

                ' Order book entries copy the back office id and participant code and lock the id.
                If dataSender.Mode = 2 Then
                    LoginBackOfficeId.SetTxtBackOfficeId = dataSender.BackOfficeId
                    LoginBackOfficeId.Enabled = False
                    CmbbxPartCode.Text = dataSender.ParticipantCode
                Else
                    ' A reverse order with its own back office id reuses it. An id equal to
                    ' a.fn.퀃() means PRO; any other id lets SetClientType decide the type.
                    If ((dataSender.ReverseOrder) AndAlso (dataSender.BackOfficeId.Trim() <> a.fn.퀈())) Then
                        LoginBackOfficeId.SetTxtBackOfficeId = dataSender.BackOfficeId
                        If (dataSender.BackOfficeId = a.fn.퀃()) Then
                            CmbbxClntType.Text = General.PRO
                        Else
                            SetClientType()
                        End If
                    Else
                        ' The back office id is worked out here unless the type is PRO without a
                        ' pro client id. The BackOfficeId preference is applied first and may be
                        ' replaced below.
                        If (CmbbxClntType.Text.Trim <> General.PRO OrElse (isProClient AndAlso proClientId.Trim() <> a.fn.퀈())) Then
                            Dim backOffice As String = a.fn.퀈()
                            Dim defaultBackOfficeId As String = a.fn.퀈()
                            If ((Not String.IsNullOrEmpty(dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultBackOfficeId).Trim()))) Then
                                defaultBackOfficeId = dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultBackOfficeId).Trim()
                            End If

                            If ((Not String.IsNullOrEmpty(dataSender.OrderPrefSettings(OrderPrefFieldSequence.BackOfficeId).Trim()))) Then
                                backOffice = dataSender.OrderPrefSettings(OrderPrefFieldSequence.BackOfficeId).Trim()
                            End If

                            If backOffice.Trim.Length > 0 Then
                                LoginBackOfficeId.SetTxtBackOfficeId = backOffice
                            End If
                            ' Mode 1 or 3 pro clients with login details follow a fixed order of
                            ' choices. With a real pro id, not a.fn.퀃(), the BackOfficeId
                            ' preference wins, else the pro id unless it equals
                            ' NO_BACK_OFFICE_ID_REQUIRED. Without one the order is
                            ' DefaultBackOfficeId, BackOfficeId, the usable pro id, then a.fn.퀈().
                            ' Other modes copy dataSender.BackOfficeId.
                            If (isProClient AndAlso Not LoginBackOfficeId.LoginDetails Is Nothing) Then
                                If dataSender.Mode = 1 OrElse dataSender.Mode = 3 Then
                                    If (proClientId.Trim().Length > 0 AndAlso proClientId.Trim().ToUpper() <> a.fn.퀃()) Then
                                        If backOffice.Length > 0 Then
                                            LoginBackOfficeId.SetTxtBackOfficeId = backOffice
                                        Else
                                            If (proClientId.Trim() <> BuySellFutures.NO_BACK_OFFICE_ID_REQUIRED) Then
                                                LoginBackOfficeId.SetTxtBackOfficeId = proClientId
                                            End If
                                        End If
                                    Else
                                        If (defaultBackOfficeId.Trim() <> a.fn.퀈()) Then
                                            LoginBackOfficeId.SetTxtBackOfficeId = defaultBackOfficeId
                                        Else
                                            If (backOffice.Length > 0) Then
                                                LoginBackOfficeId.SetTxtBackOfficeId = backOffice
                                            Else
                                                If (proClientId.Trim().Length > 0 AndAlso proClientId.Trim() <> BuySellFutures.NO_BACK_OFFICE_ID_REQUIRED) Then
                                                    LoginBackOfficeId.SetTxtBackOfficeId = proClientId
                                                Else
                                                    LoginBackOfficeId.SetTxtBackOfficeId = a.fn.퀈()
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    LoginBackOfficeId.SetTxtBackOfficeId = dataSender.BackOfficeId
                                End If
                            Else
                                ' Non-pro entries with login details: DefaultBackOfficeId comes
                                ' first. Otherwise Mode 1 with a BackOfficeId preference keeps
                                ' that preference. Other cases copy dataSender.BackOfficeId unless
                                ' the type is PRO or the id is a.fn.퀃(). Without login details
                                ' nothing further is set.
                                If ((Not LoginBackOfficeId.LoginDetails Is Nothing)) Then
                                    If (dataSender.Mode = 1 AndAlso backOffice.Trim.Length > 0) Then
                                        If (defaultBackOfficeId.Trim() <> a.fn.퀈()) Then
                                            LoginBackOfficeId.SetTxtBackOfficeId = defaultBackOfficeId
                                        Else
                                            If (backOffice.Length > 0) Then
                                                LoginBackOfficeId.SetTxtBackOfficeId = backOffice
                                            Else
                                                LoginBackOfficeId.SetTxtBackOfficeId = a.fn.퀈()
                                            End If
                                        End If
                                    Else
                                        If (defaultBackOfficeId.Trim() <> a.fn.퀈()) Then
                                            LoginBackOfficeId.SetTxtBackOfficeId = defaultBackOfficeId
                                        Else
                                            If (CmbbxClntType.Text.Trim() <> General.PRO AndAlso (dataSender.BackOfficeId <> a.fn.퀃())) Then
                                                LoginBackOfficeId.SetTxtBackOfficeId = dataSender.BackOfficeId
                                            Else
                                                LoginBackOfficeId.SetTxtBackOfficeId = a.fn.퀈()
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' PRO without a pro client id: with more than one user, the id is
                            ' fixed to NO_BACK_OFFICE_ID_REQUIRED and locked; otherwise the
                            ' sub-user's back office id is used.
                            If (LoginBackOfficeIdControl.BackOffice.TotalUserCount > 1) Then
                                LoginBackOfficeId.SetTxtBackOfficeId = BuySellFutures.NO_BACK_OFFICE_ID_REQUIRED
                                LoginBackOfficeId.Enabled = False
                                ' A LoginId matching a.fn.퀦퀥() also writes a.fn.퀃() back to
                                ' dataSender.BackOfficeId, which changes the source object itself.
                                If dataSender.LoginId.Trim.ToUpper = a.fn.퀦퀥() Then
                                    dataSender.BackOfficeId = a.fn.퀃()
                                End If
                            Else
                                LoginBackOfficeId.SetTxtBackOfficeId = LoginBackOfficeId.SubUserBackOfficeId
                            End If
                        End If
                        ' Any type other than PRO is rechecked by SetClientType after the back
                        ' office id has been set.
                        If (CmbbxClntType.Text.Trim = General.PRO) Then

                        Else
                            SetClientType()
                        End If
                    End If
                End If
            Else
                LoginBackOfficeId.SetTxtBackOfficeId = IVRS_UserLoginId
                LoginBackOfficeId.Enabled = False
            End If

            'Trigger Price
            If (dataSender.Mode = 2) Then
                ' Order book trigger price uses the currency format or the DecimalLocator format.
                ' An unknown locator or a missing ContractInfo copies the raw TriggerPrice. Unlike
                ' the price step, no exchange check is made here.
                Dim triggerPrice As Double = dataSender.TriggerPrice
                If (dataSender.MarketID = General.MKT_CURRENCY_VALUE) Then
                    TxtbxTrigPrice.Text = String.Format(a.fn.퀕큧(), triggerPrice)
                Else
                    If (Not dataSender.ContractInfo Is Nothing) Then
                        If (dataSender.ContractInfo.DecimalLocator = 1) Then
                            TxtbxTrigPrice.Text = String.Format(a.fn.퀕큫(), triggerPrice)
                        ElseIf dataSender.ContractInfo.DecimalLocator = 2 Then
                            TxtbxTrigPrice.Text = String.Format(a.fn.퀕퀪(), triggerPrice)
                        ElseIf (dataSender.ContractInfo.DecimalLocator = 3) Then
                            TxtbxTrigPrice.Text = String.Format(a.fn.퀕퀢(), triggerPrice)
                        ElseIf (dataSender.ContractInfo.DecimalLocator = 4) Then
                            TxtbxTrigPrice.Text = String.Format(a.fn.퀕큧(), triggerPrice)
                        Else
                            TxtbxTrigPrice.Text = dataSender.TriggerPrice
                        End If
                    Else
                        TxtbxTrigPrice.Text = dataSender.TriggerPrice
                    End If
                End If
            Else
                ' SLM, SL and OCO orders get placeholder trigger text chosen by market and
                ' DecimalLocator; every other type clears the trigger box. The market here comes
                ' from EMS.GetMarketId(dataSender.Market), not from MarketID.
                If (CmbbxOrderType.Text.Trim.ToUpper = General.ORDER_TYPE_SLM.ToUpper OrElse CmbbxOrderType.Text.Trim.ToUpper = General.ORDER_TYPE_SL.ToUpper) OrElse CmbbxOrderType.Text.Trim.ToUpper = General.ORDER_TYPE_OCO.ToUpper Then
                    If LoginInfo.EMS.GetMarketId(dataSender.Market) = General.MKT_CURRENCY_VALUE Then
                        TxtbxTrigPrice.Text = a.fn.큲퀂()
                    Else
                        If (LoginInfo.EMS.GetMarketId(dataSender.Market) = General.MKT_COMMODITIES_VALUE AndAlso (BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_ZALVITRO_VALUE OrElse BuySellFutures.ExchangeLookup.GetExchangeId(Me.CmbBxExch.Text) = General.EX_NSE_VALUE)) Then
                            If (Not dataSender.ContractInfo Is Nothing) Then
                                If (dataSender.ContractInfo.DecimalLocator = 1) Then
                                    TxtbxTrigPrice.Text = a.fn.큵큗()
                                ElseIf dataSender.ContractInfo.DecimalLocator = 2 Then
                                    TxtbxTrigPrice.Text = a.fn.큨()
                                ElseIf (dataSender.ContractInfo.DecimalLocator = 3) Then
                                    TxtbxTrigPrice.Text = a.fn.퀮쿽()
                                ElseIf (dataSender.ContractInfo.DecimalLocator = 4) Then
                                    TxtbxTrigPrice.Text = a.fn.큲퀂()
                                End If
                            Else
                                TxtbxTrigPrice.Text = a.fn.큨()
                            End If
                        Else
                            TxtbxTrigPrice.Text = a.fn.큨()
                        End If
                    End If
                Else
                    TxtbxTrigPrice.Text = a.fn.퀈()
                End If
            End If

            ' Retention
            If (dataSender.Mode = 2) Then
                ' Immediate-or-cancel orders show RETEN_IOC. Otherwise GoodTillCancel is shown
                ' and, unless it is the GTD value, replaced by OrderRetentionStatus. For GTD, the
                ' date text comes from GoodTillDate and the picker from OrderRetentionStatus.
                If (dataSender.ImmediateOrCancel) Then
                    CmbbxGtc.Text = General.RETEN_IOC
                Else
                    CmbbxGtc.Text = dataSender.GoodTillCancel
                    If (CmbbxGtc.Text.Trim = General.RETENTION_GTD) Then
                        TxtBxGtd.Text = dataSender.GoodTillDate
                        DatePickerGtd.Text = dataSender.OrderRetentionStatus
                    Else
                        CmbbxGtc.Text = dataSender.OrderRetentionStatus
                    End If
                End If
            Else
                'Check Order Pref 
                Dim defaultOrderRetention As String = a.fn.퀈()
                ' New orders take the DefaultOrderRetention preference, or GOOD_FOR_DAY when none
                ' is set.
                If ((Not String.IsNullOrEmpty(dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultOrderRetention).Trim()))) Then
                    defaultOrderRetention = dataSender.OrderPrefSettings(OrderPrefFieldSequence.DefaultOrderRetention).Trim()
                End If
                If defaultOrderRetention <> a.fn.퀈() Then
                    Me.CmbbxGtc.Text = defaultOrderRetention
                Else
                    CmbbxGtc.Text = General.GOOD_FOR_DAY
                End If
            End If
            ' Mode 1 chooses which date control shows. GTD shows the enabled picker; any other
            ' retention shows the text box, which stays disabled.
            If (dataSender.Mode = 1) Then 'If order not from Order Book
                If (Me.CmbbxGtc.Text.Trim.ToUpper = General.RETENTION_GTD.ToUpper) Then
                    DatePickerGtd.Visible = True
                    DatePickerGtd.Enabled = True
                    TxtBxGtd.Visible = False
                    TxtBxGtd.Enabled = False

                Else
                    DatePickerGtd.Visible = False
                    DatePickerGtd.Enabled = False
                    TxtBxGtd.Visible = True
                    TxtBxGtd.Enabled = False

                End If
            End If
            ' Remarks are copied here for every mode, after all order type handling.
            TxtBxRemarks.Text = dataSender.UserRemarks
            ' Order book entries map Delivery to CNC and anything else to INTRADAY. The user type
            ' rules below may change this again.
            If (dataSender.Mode = 2) Then
                If (dataSender.Delivery) Then
                    CmbbxPrdtType.Text = General.PRODUCT_TYPE_CNC
                Else
                    CmbbxPrdtType.Text = General.PRODUCT_TYPE_INTRADAY
                End If
            End If

            ' Focus moves to quantity before the product type rules and the contract load run.
            TxtBxQty.Focus()
            If Not LoginInfo Is Nothing Then
                If Not LoginInfo.LoginDetails Is Nothing Then
                    ' NRI users are locked to CNC. Users who are neither administrator nor
                    ' employee and have no sub-users are forced to CNC unless SpeculativeUser.
                    ' SpeculativeUser also decides whether they can edit the box.
                    If LoginInfo.LoginDetails.UserType = Constants.UserBean.USER_TYPE_NRI Then
                        CmbbxPrdtType.Text = General.PRODUCT_TYPE_CNC
                        CmbbxPrdtType.Enabled = False
                    Else
                        If (LoginInfo.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso LoginInfo.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso Not LoginInfo.LoginDetails.HasSubUsers) Then
                            If (Not SpeculativeUser) Then
                                CmbbxPrdtType.Text = General.PRODUCT_TYPE_CNC
                            End If
                            CmbbxPrdtType.Enabled = SpeculativeUser
                        End If
                        ' For non-NRI users, a reverse order maps Delivery to the product type.
                        ' Otherwise a ProductType preference other than a.fn.퀈() is applied.
                        If dataSender.ReverseOrder Then
                            If (dataSender.Delivery) Then
                                CmbbxPrdtType.Text = General.PRODUCT_TYPE_CNC
                            Else
                                CmbbxPrdtType.Text = General.PRODUCT_TYPE_INTRADAY
                            End If
                        Else
                            Dim defaultPrdtType As String = dataSender.OrderPrefSettings(OrderPrefFieldSequence.ProductType)
                            If Not defaultPrdtType = a.fn.퀈() Then
                                CmbbxPrdtType.Text = defaultPrdtType
                            End If
                        End If
                    End If
                End If
            End If

            ' A new contract is loaded when the exchange, symbol, expiry, option type or strike
            ' differs from the current selection. currentContract supplies the exchange and
            ' CntrlSelector the other fields.
            If (currentContract.Exch <> dataSender.Exchange) OrElse (CntrlSelector.Symbol <> dataSender.Symbol) OrElse _
            (CntrlSelector.ExpiryDate <> dataSender.ExpiryDate) OrElse _
            (CntrlSelector.OptionType <> dataSender.OptionType OrElse CntrlSelector.DisplayStrikePrice <> dataSender.StrikePrice) Then
                ' Outside the watchlist, or for bulk orders, loading runs on a new named thread
                ' through PopulateSymbol_ThreadSafe, with structThread as its argument. This
                ' method can therefore return before the contract is filled in.
                If (Not BuySellFutures.IsSymbolFromWatchList OrElse dataSender.UsedForBulkOrders) Then
                    CntrlSelector.Enabled = True  'Must enable the control selector before populating value
                    structThread.Thread_Symbol = dataSender.Symbol
                    structThread.Thread_ExpiryDate = dataSender.ExpiryDate
                    structThread.Thread_OptionType = dataSender.OptionType
                    structThread.Thread_StrikePrice = dataSender.StrikePrice
                    CntrlSelector.Thread_PopulateSymbol = New Thread(AddressOf CntrlSelector.PopulateSymbol_ThreadSafe)
                    CntrlSelector.Thread_PopulateSymbol.Name = a.fn.퀮크()
                    CntrlSelector.Thread_PopulateSymbol.Start(structThread)
                Else
                    'Watchlist
                    If (CntrlSelector.Symbol <> dataSender.Symbol) Then
                        ' Watchlist entries load synchronously. A different symbol is cleared from
                        ' the selector first, and the selector is disabled afterwards so the
                        ' contract stays fixed.
                        CntrlSelector.Symbol = a.fn.퀈()
                    End If
                    CntrlSelector.PopulateSymbol(dataSender.InstrumentName, dataSender.Symbol, dataSender.ExpiryDate, dataSender.OptionType, dataSender.StrikePrice, BuySellFutures.IsSymbolFromWatchList)
                    CntrlSelector.Enabled = False
                End If

            Else
                ' When the contract already matches, a watchlist entry that is not a bulk order
                ' still has the selector disabled.
                If (BuySellFutures.IsSymbolFromWatchList AndAlso (Not dataSender.UsedForBulkOrders)) Then
                    CntrlSelector.Enabled = False
                End If
            End If

        Catch ex As Exception
            ' Any failure above ends the pass here. The message is logged with the a.fn.퀮쿻()
            ' prefix and not rethrown, so the form keeps whatever was filled before the error.
            Infrastructure.Logger.WriteLog(a.fn.퀮쿻() & ex.Message)
        End Try

    End Sub

#End Region


End Class
End Namespace

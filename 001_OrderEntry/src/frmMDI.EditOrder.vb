' Builds an editable order object from one server order row and opens the entry form that matches
' the row's market, so that an existing order can be modified. EditOrder first picks an order
' subtype from the market column, then fills the shared fields, then fills the subtype's own
' fields through a typed local variable that points at the same object. It finishes by routing
' that object to the debt, repo, OFS, odd-lot, multi-leg, fast-entry or floating order form. The
' forms are kept in fields of frmMDI and reused across calls, so each branch either creates a form
' and wires its events or reactivates the cached one.
Option Explicit On
Imports Constants

Partial Public Class frmMDI
    Inherits Form
    Implements IBaseForm

    ''' <summary>
    ''' Reads every value from row ROW_DATA_START of the helper by column name. When the header cell
    ''' (0,0) is not CONNECT_SERVER_POSTORDER, no field is filled, and the fresh OrderInfo created
    ''' below still reaches the form dispatch that follows the If block.
    ''' </summary>
    Public Sub EditOrder(ByVal lobjRecordHelper As RecordSplitter.RecordHelper)
        ' Starts as a plain OrderInfo. Inside the post-order branch it is replaced by the subtype
        ' chosen from the market column. Each typed local below refers to that same object, so
        ' values written through a typed local show up in what the forms receive.
        Dim lobjOrderInfo As OrderEntry.OrderInfo = New OrderEntry.OrderInfo
        Dim lobjCashOrderInfo As OrderEntry.CashOrderInfo = Nothing
        Dim lobjDerOrderInfo As OrderEntry.DerivativesOrderInfo = Nothing
        Dim lobjDebtsOrderInfo As OrderEntry.DeptOrderEntry = Nothing
        Dim globjOFSOrderEntry As frmOFS.OFSOrderEntry = Nothing
        Dim lobjRepoInfo As OrderEntry.RepoOrderEntry = Nothing

        ' Only rows whose header matches the post-order connect code are converted. Any other row
        ' skips straight to the form dispatch with an empty order.
        If lobjRecordHelper.getField(0, 0) = Obtero.RALDAVAN.Security.Constants.CONNECT_SERVER_POSTORDER Then
            ' Equity and EGR rows become cash orders, and debt, repo and OFS rows get their own
            ' types. Any other market value, such as derivatives, currency, commodities or SLB,
            ' falls to DerivativesOrderInfo. Only the typed local for the chosen branch is
            ' non-Nothing.
            If lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Market) = Constants.General.MKT_EQUITY_VALUE _
            OrElse lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Market) = Constants.General.MKT_EGR_VALUE Then
                lobjCashOrderInfo = New OrderEntry.CashOrderInfo
                lobjOrderInfo = lobjCashOrderInfo
            ElseIf lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Market) = Constants.General.MKT_DEBT_VALUE Then
                lobjDebtsOrderInfo = New OrderEntry.DeptOrderEntry
                lobjOrderInfo = lobjDebtsOrderInfo
            ElseIf lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Market) = Constants.General.MKT_REPO_VALUE Then
                lobjRepoInfo = New OrderEntry.RepoOrderEntry
                lobjOrderInfo = lobjRepoInfo
            ElseIf lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Market) = Constants.General.MKT_OFS_VALUE Then
                globjOFSOrderEntry = New frmOFS.OFSOrderEntry
                lobjOrderInfo = globjOFSOrderEntry
            Else
                lobjDerOrderInfo = New OrderEntry.DerivativesOrderInfo
                lobjOrderInfo = lobjDerOrderInfo
            End If

            ' Exchange and Source are both read from the f_Source column.
            lobjOrderInfo.Exchange = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Source)
            lobjOrderInfo.Market = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Market)
            lobjOrderInfo.BuySellIndicator = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_BuySellIndicator)
            lobjOrderInfo.BackOfficeId = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_USBackOfficeId)
            lobjOrderInfo.UserId = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_UsId)
            lobjOrderInfo.LoginId = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_UsLoginId)
            Dim lstrBookType As String
            Try
                ' If getFieldByName throws for this column, the exception is swallowed and
                ' AdminUsId keeps whatever the new object started with, so the edit still
                ' proceeds.
                lobjOrderInfo.AdminUsId = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_AdminUsId)
            Catch ex As Exception

            End Try
            ' Volume and VolumeRemaining both come from the remaining-volume column, so the form
            ' opens with the unfilled quantity as the order size.
            lobjOrderInfo.Volume = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_VolumeRemaining)
            lobjOrderInfo.VolumeRemaining = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_VolumeRemaining)
            lobjOrderInfo.Price = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Price)

            lobjOrderInfo.TriggerPrice = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_TriggerPrice)
            ' Currency and debt prices are shown with four decimals. For example, a price "101.5"
            ' becomes "101.5000" through FormatNumber. A Nothing or blank price is left alone
            ' because FormatNumber cannot convert it.
            If lobjOrderInfo.MarketID = Constants.General.MKT_CURRENCY_VALUE _
            OrElse lobjOrderInfo.MarketID = Constants.General.MKT_DEBT_VALUE Then
                If Not lobjOrderInfo.Price Is Nothing Then
                    If lobjOrderInfo.Price.Trim.Length > 0 Then
                        lobjOrderInfo.Price = FormatNumber(lobjOrderInfo.Price, 4)
                    End If
                End If
                If Not lobjOrderInfo.TriggerPrice Is Nothing Then
                    If lobjOrderInfo.TriggerPrice.Trim.Length > 0 Then
                        lobjOrderInfo.TriggerPrice = FormatNumber(lobjOrderInfo.TriggerPrice, 4)
                    End If
                End If
            End If
            lobjOrderInfo.Token = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Token)
            ' The raw book type code is kept in lstrBookType because BlockDeal later compares
            ' against the raw code, not the mapped BookType.
            lstrBookType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_BookType)
            ' OFS orders keep the raw code as their BookType with no mapping.
            If lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Market) = Constants.General.MKT_OFS_VALUE Then
                lobjOrderInfo.BookType = lstrBookType
            Else
                ' Odd-lot codes are also kept raw. The odd-lot dispatch near the end of the method
                ' compares BookType against these same raw values, so mapping them here would stop
                ' odd-lot orders from reaching mntOddLots_Clicked.
                If lstrBookType = Constants.General.ORDER_TYPE_ODDLOTGrab_VALUE _
                OrElse lstrBookType = Constants.General.ORDER_TYPE_ODDLOT_VALUE Then

                    lobjOrderInfo.BookType = lstrBookType
                ElseIf lstrBookType = Constants.General.ORDER_TYPE_OCO_VALUE Then
                    If lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Market) <> Constants.General.MKT_SLB_VALUE Then
                        lobjOrderInfo.BookType = Constants.General.ORDER_TYPE_OCO
                    Else
                        lobjOrderInfo.BookType = Constants.General.ORDER_TYPE_RollOver
                    End If

                Else
                    ' All remaining codes are converted to their display string through
                    ' CashOrderEntry.GetBookTypeString, whatever the exchange and market.
                    If lobjOrderInfo.Exchange = Constants.General.EX_ZALVITRO And (lobjOrderInfo.Market = Constants.General.MKT_EQUITY OrElse lobjOrderInfo.Market = Constants.General.MKT_EGR OrElse lobjOrderInfo.Market = Constants.General.MKT_DERIVATIVE OrElse lobjOrderInfo.Market = Constants.General.MKT_CURRENCY) Then
                        If lstrBookType = Constants.General.ORDER_TYPE_OCO_VALUE Then
                            lobjOrderInfo.BookType = Constants.General.ORDER_TYPE_OCO
                        Else
                            lobjOrderInfo.BookType = OrderEntry.CashOrderEntry.GetBookTypeString(lstrBookType)
                        End If
                    Else
                        lobjOrderInfo.BookType = OrderEntry.CashOrderEntry.GetBookTypeString(lstrBookType)
                    End If
                End If
            End If

            lobjOrderInfo.OrderId = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Id)
            lobjOrderInfo.OrderNumber = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_OrderNumber)
            Try
                lobjOrderInfo.OrderRemarks = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Remarks)
            Catch ex As Exception
            End Try

            lobjOrderInfo.RowState = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_RowState)
            ' TransactionCode is fixed to ONE for every edited order rather than read from the
            ' row.
            lobjOrderInfo.TransactionCode = Constants.General.ONE
            lobjOrderInfo.Source = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Source)
            '
            ' Fill fields for Cash Order.
            '
            If lobjOrderInfo.MarketID = Constants.General.MKT_EQUITY_VALUE _
            OrElse lobjOrderInfo.MarketID = Constants.General.MKT_EGR_VALUE Then

                lobjCashOrderInfo.Symbol = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Symbol)
                lobjCashOrderInfo.Series = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Series)
                lobjCashOrderInfo.DisclosedVolume = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_DisclosedVolume)
                lobjCashOrderInfo.SegmentValue = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Segment)
                lobjCashOrderInfo.InstitutionalClient = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_IntuitionalClient)
                lobjCashOrderInfo.ParticipantCode = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ParticipantType)
                ' A "Y" in Field3, after trimming, marks a delivery order. Any other value,
                ' including blank, means non-delivery.
                If lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Field3).Trim = Constants.General.YESNO_Y Then
                    lobjCashOrderInfo.Delivery = True
                Else
                    lobjCashOrderInfo.Delivery = False
                End If
                Dim pClientIndicator As String
                pClientIndicator = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ProClientIndicator)
                ' The string is converted to a number for the comparison, so "2" and " 2 " both
                ' mark a pro order. A non-numeric value throws InvalidCastException under
                ' late-bound conversion.
                If (pClientIndicator.Trim = 2) Then
                    lobjCashOrderInfo.ProClientIndicator = True
                Else
                    lobjCashOrderInfo.ProClientIndicator = False
                End If
                ' Compared with the raw code because BookType already holds the display string
                ' from GetBookTypeString.
                If lstrBookType = Constants.General.ORDER_TYPE_BlockDeal_VALUE Then
                    lobjCashOrderInfo.BlockDeal = True
                Else
                    lobjCashOrderInfo.BlockDeal = False
                End If

                lobjCashOrderInfo.Reason = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Reason)
                ' Script details are loaded only off OTCEI and only for a positive token. Token is
                ' compared numerically, so a token of "0" skips the lookup. Both ExchangeMap ids
                ' must parse as integers or Integer.Parse throws.
                If Not lobjOrderInfo.Exchange = Constants.General.EX_OTCEI AndAlso _
                Not lobjOrderInfo.Market = Constants.General.EX_OTCEI AndAlso lobjCashOrderInfo.Token > 0 Then
                    lobjCashOrderInfo.SecurityInfo = ScriptDetails.GetScript(Integer.Parse(ExchangeMap.GetExchangeId(lobjOrderInfo.Exchange)), lobjCashOrderInfo.Token, Integer.Parse(ExchangeMap.GetMarketId(lobjOrderInfo.Market)))
                End If
                If ExchangeMap.GetExchangeId(lobjCashOrderInfo.Exchange) = Constants.General.EX_ZALVITRO_VALUE Then
                    Dim lstrFlag As String = CStr(0)
                    lstrFlag = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Flags)
                    ' ZALVITRO cash orders carry IOC in bit 512 and other exchanges in bit 1024, so
                    ' "1024" is IOC only off ZALVITRO. Non-IOC ZALVITRO orders take retention from the
                    ' good-till-date column. The others default to good-for-day.
                    If (lstrFlag And 512) > 0 Then
                        lobjCashOrderInfo.OrderRetentionStatus = Constants.General.RETEN_IOC
                        lobjCashOrderInfo.ImmediateOrCancel = True
                    Else
                        Dim lstrGoodTillDate As String
                        lstrGoodTillDate = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_GoodTillDate)
                        ' Without the IOC bit, GetRetentionTypeString turns the good-till-date
                        ' column into the retention status.
                        lobjCashOrderInfo.OrderRetentionStatus = OrderEntry.CashOrderEntry.GetRetentionTypeString(lstrGoodTillDate)
                    End If
                Else
                    Dim lstrFlag As String = CStr(0)

                    lstrFlag = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Flags)
                    ' Outside ZALVITRO, retention is only IOC or good-for-day, and the
                    ' good-till-date column is not read.
                    If (lstrFlag And 1024) > 0 Then
                        lobjCashOrderInfo.OrderRetentionStatus = Constants.General.RETEN_IOC
                        lobjCashOrderInfo.ImmediateOrCancel = True
                    Else
                        lobjCashOrderInfo.OrderRetentionStatus = Constants.General.GOOD_FOR_DAY
                    End If
                End If
                '
                ' Fill fields for OFS Order
                '
            ElseIf lobjOrderInfo.MarketID = Constants.General.MKT_OFS_VALUE Then
                ' The OFS order re-reads Token through its own reference. Token was already set on
                ' the same object by the shared fields above.
                globjOFSOrderEntry.Token = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Token)
                globjOFSOrderEntry.DisclosedVolume = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_DisclosedVolume)
                globjOFSOrderEntry.Symbol = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Symbol)
                Dim pClientIndicator As String
                pClientIndicator = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ProClientIndicator)
                ' Only a pro indicator of 2 changes the back office id, to OWN. Otherwise the
                ' BackOfficeId read from the row in the shared fields stays.
                If (pClientIndicator.Trim = 2) Then
                    globjOFSOrderEntry.BackOfficeId = General.OWN
                End If
                ' CPCode, CustodianCode and CACode are read from columns whose names belong to
                ' other fields, namely counter-party broker, actual approver and CA level. A
                ' change to the column mapping must keep these pairings.
                globjOFSOrderEntry.ClientType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_IntuitionalClient)
                globjOFSOrderEntry.CPCode = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_CounterPartyBroker)
                globjOFSOrderEntry.CustodianCode = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ActualApproverId)
                globjOFSOrderEntry.CACode = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_CaLevel)
                '
                ' Fill fields for Debt Order
                '
            ElseIf lobjOrderInfo.MarketID = Constants.General.MKT_DEBT_VALUE Then
                lobjDebtsOrderInfo.DisclosedVolume = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_DisclosedVolume)
                lobjDebtsOrderInfo.Symbol = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Symbol)
                Dim lstrOrderExpiryDate As String = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ExpiryDate)
                ' Flash and ZALVITRO AFT modes format the expiry through ExchangeSpecificStartup, and
                ' the other modes through SBGstartup. A DATENULL expiry is copied unchanged.
                If gblnFlashMode OrElse gblnBSEAFTMode Then
                    If Not lstrOrderExpiryDate.Trim = OrderEntry.CashOrderEntry.DATENULL Then
                        lobjDebtsOrderInfo.ExpiryDate = ExchangeSpecificStartup.GetStringExpiryDate(lobjOrderInfo.ExchangeID, lstrOrderExpiryDate.Trim, lobjOrderInfo.MarketID)
                    Else
                        lobjDebtsOrderInfo.ExpiryDate = lstrOrderExpiryDate
                    End If
                Else
                    If Not lstrOrderExpiryDate.Trim = OrderEntry.CashOrderEntry.DATENULL Then
                        lobjDebtsOrderInfo.ExpiryDate = SBGstartup.GetStringExpiryDate(lobjOrderInfo.ExchangeID, lstrOrderExpiryDate.Trim, lobjOrderInfo.MarketID)
                    Else
                        lobjDebtsOrderInfo.ExpiryDate = lstrOrderExpiryDate
                    End If
                End If

                lobjDebtsOrderInfo.ClientType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_IntuitionalClient)
                ' Field1 carries the debt order type. A blank value, or one that equals 0
                ' numerically such as "0", is replaced by the mapped BookType. The blank test runs
                ' first, so OrElse never converts an empty string to a number.
                lobjDebtsOrderInfo.OrderType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Field1)
                If lobjDebtsOrderInfo.OrderType.Trim.Length = 0 OrElse lobjDebtsOrderInfo.OrderType = 0 Then
                    lobjDebtsOrderInfo.OrderType = lobjOrderInfo.BookType
                End If
                lobjDebtsOrderInfo.Segment = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_DeptSegment)
                ' The retention status is the raw good-till-date column, copied without
                ' conversion.
                lobjDebtsOrderInfo.OrderRetentionStatus = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_GoodTillDate)
                Dim pClientIndicator As String
                pClientIndicator = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ProClientIndicator)
                ' A pro order sets both the client type and the back office id to OWN, overriding
                ' the ClientType read above and the shared BackOfficeId.
                If (pClientIndicator.Trim = 2) Then
                    lobjDebtsOrderInfo.ClientType = Constants.General.OWN
                    lobjDebtsOrderInfo.BackOfficeId = General.OWN
                End If
                Dim lstrGoodTillDate As String

                lstrGoodTillDate = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_GoodTillDate)
                If Not (lstrGoodTillDate Is Nothing) Then
                    lstrGoodTillDate = lstrGoodTillDate.Trim
                End If
                ' The bond contract is fetched with the raw expiry string, not the formatted
                ' ExpiryDate. GetDeptBond is used when the mapped market id is debt, and
                ' GetDeptBondT0 otherwise.
                If ExchangeMap.GetMarketId(lobjDebtsOrderInfo.Market) = Constants.General.MKT_DEBT_VALUE Then
                    lobjDebtsOrderInfo.DeptContract = SBGstartup.GetDeptBond(lobjDebtsOrderInfo.Symbol, lstrOrderExpiryDate)
                Else
                    lobjDebtsOrderInfo.DeptContract = SBGstartup.GetDeptBondT0(lobjDebtsOrderInfo.Symbol, lstrOrderExpiryDate)
                End If

            ElseIf lobjOrderInfo.MarketID = Constants.General.MKT_REPO_VALUE Then
                lobjRepoInfo.DisclosedVolume = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_DisclosedVolume)
                lobjRepoInfo.Symbol = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Symbol)
                lobjRepoInfo.Token = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Token)
                ' Repo attributes are carried in columns named for derivative fields: security
                ' type in Series, settlement type in OptionType, repo type in InstrumentType and
                ' tenure in StrikePrice.
                lobjRepoInfo.SecurityType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Series)
                lobjRepoInfo.SettlementType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_OptionType)
                lobjRepoInfo.RepoType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_InstrumentType)
                lobjRepoInfo.RepoTenure = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_StrikePrice)
                ' The order is a roll-over only when the open/close column, trimmed, equals
                ' ROLLOVER_ACTION.
                If lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_OpenClose).Trim = Constants.General.ROLLOVER_ACTION Then
                    lobjRepoInfo.IsRollOver = True
                Else
                    lobjRepoInfo.IsRollOver = False
                End If
                Dim lstrOrderExpiryDate As String = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ExpiryDate)
                ' MaturityDate always keeps the raw expiry string. Only DisplayMaturityDate is
                ' formatted, always through SBGstartup, unlike the debt and derivative branches,
                ' which switch on Flash or AFT mode.
                If Not lstrOrderExpiryDate.Trim = OrderEntry.CashOrderEntry.DATENULL Then


                    lobjRepoInfo.MaturityDate = lstrOrderExpiryDate
                    lobjRepoInfo.DisplayMaturityDate = SBGstartup.GetStringExpiryDate(lobjOrderInfo.ExchangeID, lstrOrderExpiryDate.Trim, lobjOrderInfo.MarketID)
                Else

                    lobjRepoInfo.DisplayMaturityDate = lstrOrderExpiryDate
                    lobjRepoInfo.MaturityDate = lstrOrderExpiryDate
                End If
                lobjRepoInfo.CustodianCode = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Settlor)
                lobjRepoInfo.ClientType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_IntuitionalClient)
                lobjRepoInfo.OrderType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Field1)
                ' The same blank-or-zero rule as for debt orders sends the repo order type back to
                ' the mapped BookType.
                If lobjRepoInfo.OrderType.Trim.Length = 0 OrElse lobjRepoInfo.OrderType = 0 Then lobjRepoInfo.OrderType = lobjOrderInfo.BookType
                lobjRepoInfo.OrderRetentionStatus = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_GoodTillDate)
                Dim pClientIndicator As String
                pClientIndicator = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ProClientIndicator)
                If (pClientIndicator.Trim = 2) Then
                    lobjRepoInfo.ClientType = Constants.General.OWN
                    lobjRepoInfo.BackOfficeId = General.OWN
                End If
                Dim lstrGoodTillDate As String

                lstrGoodTillDate = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_GoodTillDate)
                If Not (lstrGoodTillDate Is Nothing) Then
                    lstrGoodTillDate = lstrGoodTillDate.Trim
                End If
                ' The script returned for the repo's exchange, token and market is cast to
                ' BSEREPOContract, so the lookup must return that type or CType throws.
                lobjRepoInfo.RepoContract = CType(SBGstartup.GetScript(lobjRepoInfo.ExchangeID, lobjRepoInfo.Token, lobjRepoInfo.MarketID), Utilities.BSEREPOContract)
            Else
                ' Everything not cash, OFS, debt or repo lands here, including derivatives,
                ' currency, commodities and SLB.
                If lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Field3).Trim = Constants.General.YESNO_Y Then
                    lobjDerOrderInfo.Delivery = True
                Else
                    lobjDerOrderInfo.Delivery = False
                End If
                lobjDerOrderInfo.DisclosedVolume = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_DisclosedVolume)
                lobjDerOrderInfo.InstrumentName = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_InstrumentType)
                lobjDerOrderInfo.Symbol = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Symbol)
                lobjDerOrderInfo.Name = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Name)
                If lobjOrderInfo.Market = Constants.General.MKT_CURRENCY Then
                    ' The strike column is stored scaled. Currency strikes are divided by
                    ' Currency_Divisor and all others by 100, so "150000" becomes 1500.0. CDbl
                    ' throws on a blank or non-numeric strike.
                    lobjDerOrderInfo.StrikePrice = CDbl(lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_StrikePrice)) / Constants.General.Currency_Divisor
                Else
                    lobjDerOrderInfo.StrikePrice = CDbl(lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_StrikePrice)) / 100.0
                End If
                lobjDerOrderInfo.OptionType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_OptionType)
                Dim lstrOrderExpiryDate As String = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ExpiryDate)
                If gblnFlashMode OrElse gblnBSEAFTMode Then
                    If Not lstrOrderExpiryDate.Trim = OrderEntry.CashOrderEntry.DATENULL Then
                        lobjDerOrderInfo.ExpiryDate = ExchangeSpecificStartup.GetStringExpiryDate(lobjOrderInfo.ExchangeID, lstrOrderExpiryDate.Trim, lobjOrderInfo.MarketID)
                    Else
                        lobjDerOrderInfo.ExpiryDate = lstrOrderExpiryDate
                    End If
                Else
                    If Not lstrOrderExpiryDate.Trim = OrderEntry.CashOrderEntry.DATENULL Then
                        lobjDerOrderInfo.ExpiryDate = SBGstartup.GetStringExpiryDate(lobjOrderInfo.ExchangeID, lstrOrderExpiryDate.Trim, lobjOrderInfo.MarketID)
                    Else
                        lobjDerOrderInfo.ExpiryDate = lstrOrderExpiryDate
                    End If
                End If
                lobjDerOrderInfo.ClientType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_IntuitionalClient)
                lobjDerOrderInfo.OrderType = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Field1)
                ' This reads BookType, so it must stay after the book-type mapping above. The
                ' server's Field1 order type is not used for ZALVITRO derivatives or for ZALVITRO currency
                ' stop-loss orders.
                If (lobjDerOrderInfo.Market = Constants.General.MKT_CURRENCY AndAlso lobjDerOrderInfo.Exchange = Constants.General.EX_ZALVITRO AndAlso lobjDerOrderInfo.BookType = Constants.General.ORDER_TYPE_SL) OrElse (lobjDerOrderInfo.Market = Constants.General.MKT_DERIVATIVE AndAlso lobjDerOrderInfo.Exchange = Constants.General.EX_ZALVITRO) Then
                    lobjDerOrderInfo.OrderType = OrderEntry.CashOrderEntry.DATENULL
                End If

                ' Not (x <> 0) is the same as x = 0, so a blank order type or one equal to zero,
                ' including the DATENULL value set just above when that value converts to zero,
                ' falls back to BookType.
                If lobjDerOrderInfo.OrderType.Trim.Length = 0 OrElse Not lobjDerOrderInfo.OrderType <> 0 Then
                    lobjDerOrderInfo.OrderType = lobjOrderInfo.BookType
                End If
                lobjDerOrderInfo.Segment = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Segment)
                ' This raw good-till-date is only a starting value. The exchange-specific blocks
                ' below may overwrite OrderRetentionStatus.
                lobjDerOrderInfo.OrderRetentionStatus = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_GoodTillDate)
                lobjDerOrderInfo.Settlor = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Settlor)
                lobjDerOrderInfo.ParticipantCode = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ParticipantType)
                Dim pClientIndicator As String
                pClientIndicator = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_ProClientIndicator)
                If (pClientIndicator.Trim = 2) Then
                    lobjDerOrderInfo.ProClientIndicator = True
                Else
                    lobjDerOrderInfo.ProClientIndicator = False
                End If
                ' UserRemarks on derivatives is read from the reason column, the same column that
                ' Reason uses for cash orders.
                lobjDerOrderInfo.UserRemarks = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Reason)

                Dim lstrGoodTillDate As String
                lstrGoodTillDate = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_GoodTillDate)
                If Not (lstrGoodTillDate Is Nothing) Then
                    lstrGoodTillDate = lstrGoodTillDate.Trim
                End If

                If lobjOrderInfo.ExchangeID = Constants.General.EX_NSE_VALUE OrElse lobjOrderInfo.ExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                    Dim lstrFlag As String = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Flags)
                    ' For NSE and ZALVITRO derivatives, bit 512 marks IOC ("520" And 512 = 512, "8" And
                    ' 512 = 0). IOC is written to GoodTillCancel. Non-IOC overwrites the
                    ' OrderRetentionStatus read above with good-for-day. An empty or non-numeric
                    ' flag field cannot be converted for And and throws.
                    If (lstrFlag And 512) > 0 Then
                        lobjDerOrderInfo.GoodTillCancel = Constants.General.RETEN_IOC
                        lobjDerOrderInfo.ImmediateOrCancel = True
                    Else
                        lobjDerOrderInfo.OrderRetentionStatus = Constants.General.GOOD_FOR_DAY
                    End If
                ElseIf lobjOrderInfo.ExchangeID = Constants.General.EX_NCDEX_VALUE OrElse lobjOrderInfo.ExchangeID = Constants.General.EX_NMCE_VALUE OrElse lobjOrderInfo.ExchangeID = Constants.General.EX_MCX_VALUE OrElse lobjOrderInfo.ExchangeID = Constants.General.EX_DGCX_VALUE Then
                    If lstrGoodTillDate = OrderEntry.CashOrderEntry.DATENULL Then
                        lobjDerOrderInfo.GoodTillCancel = Constants.General.RETEN_EOSSES
                        lobjDerOrderInfo.GoodTillDate = Constants.General.EOSESS_VALUE
                    ElseIf lstrGoodTillDate = OrderEntry.CashOrderEntry.DATEGTC Then
                        lobjDerOrderInfo.GoodTillCancel = Constants.General.GOOD_TILL_CANCEL
                        lobjDerOrderInfo.GoodTillDate = lstrGoodTillDate
                    ElseIf lstrGoodTillDate = OrderEntry.CashOrderEntry.DATEDAY Then
                        Dim lstrFlag As String
                        ' For NCDEX day orders, bit 1024 of the flags turns the order into
                        ' good-till-cancel. For example, "1024" And 1024 = 1024. The other
                        ' exchanges in this group start from good-for-day.
                        If lobjOrderInfo.ExchangeID = Constants.General.EX_NCDEX_VALUE Then
                            Dim lstrNCDEXFlag As String = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Flags)
                            If (lstrNCDEXFlag And 1024) > 0 Then
                                lobjDerOrderInfo.GoodTillCancel = Constants.General.GOOD_TILL_CANCEL
                            Else
                                lobjDerOrderInfo.GoodTillCancel = Constants.General.GOOD_FOR_DAY
                            End If


                        Else
                            lobjDerOrderInfo.GoodTillCancel = Constants.General.GOOD_FOR_DAY
                        End If
                        ' The IOC check runs after the NCDEX setting, so an IOC flag overrides it.
                        ' MCX compares the whole flag string with two constants, while NCDEX, NMCE
                        ' and DGCX test bit 512.
                        lstrFlag = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Flags)
                        If lobjOrderInfo.ExchangeID = Constants.General.EX_MCX_VALUE Then
                            If (lstrFlag = Constants.TransactionDurationExtension.PREARANGED OrElse lstrFlag = Constants.TransactionFlagExtension.IOC) Then
                                lobjDerOrderInfo.GoodTillCancel = Constants.General.RETEN_IOC
                                lobjDerOrderInfo.ImmediateOrCancel = True
                            End If
                        Else
                            If (lstrFlag And 512) > 0 Then
                                lobjDerOrderInfo.GoodTillCancel = Constants.General.RETEN_IOC
                                lobjDerOrderInfo.ImmediateOrCancel = True

                            End If
                        End If
                        ' Day orders keep the raw DATEDAY marker as both the retention status and
                        ' the good-till date.
                        lobjDerOrderInfo.OrderRetentionStatus = lstrGoodTillDate
                        lobjDerOrderInfo.GoodTillDate = lstrGoodTillDate
                    ElseIf (lstrGoodTillDate <> OrderEntry.CashOrderEntry.DATENULL And lstrGoodTillDate <> OrderEntry.CashOrderEntry.DATEDAY) Then
                        ' The offset base is GTD_END_DATE_DERIVATIVE, except on MCX, which uses
                        ' its own base date.
                        Dim ldatGTDEndDate As String = Constants.General.GTD_END_DATE_DERIVATIVE
                        If lobjOrderInfo.ExchangeID = Constants.General.EX_MCX_VALUE Then
                            ldatGTDEndDate = Constants.General.GTD_END_DATE_DERIVATIVE_MCX

                        End If
                        ' The column is compared numerically with the span in seconds from the
                        ' base date to GTD_MAX_DATE. For example, if that span were 100000,
                        ' "100500" becomes GTD with the retention shown as base plus 100500
                        ' seconds, while "500" stays good-for-day with the raw value kept.
                        If lstrGoodTillDate > DateDiff(DateInterval.Second, CDate(ldatGTDEndDate), CDate(Constants.General.GTD_MAX_DATE)) Then
                            lobjDerOrderInfo.GoodTillCancel = Constants.General.RETENTION_GTD
                            lobjDerOrderInfo.OrderRetentionStatus = CStr(DateAdd(DateInterval.Second, CDbl(lstrGoodTillDate), CDate(ldatGTDEndDate)))
                            lobjDerOrderInfo.GoodTillDate = lstrGoodTillDate
                        Else
                            lobjDerOrderInfo.GoodTillCancel = Constants.General.GOOD_FOR_DAY
                            lobjDerOrderInfo.OrderRetentionStatus = lstrGoodTillDate
                            lobjDerOrderInfo.GoodTillDate = lstrGoodTillDate
                        End If
                    End If

                End If
            End If
        End If
        ' Form dispatch starts here. It runs even for rows that skipped conversion, using whatever
        ' MarketID the order object holds.
        If lobjOrderInfo.MarketID = Constants.General.MKT_DEBT_VALUE Then
            ' A visible floating order form is closed so that only the debt panel is shown for
            ' this edit.
            If Not objfrmFloatingOrder Is Nothing Then
                objfrmFloatingOrder.Close()
            End If

            ' The debt panel is created once and cached. Layout is suspended on both paths and
            ' resumed once after EditOrder, so each SuspendLayout is paired with the ResumeLayout
            ' below.
            If objfrmDeptOrderEntryPanel Is Nothing Then
                objfrmDeptOrderEntryPanel = New frmDeptOrderEntryPanel()
                objfrmDeptOrderEntryPanel.SuspendLayout()
                AddOwnedForm(objfrmDeptOrderEntryPanel)
                objfrmDeptOrderEntryPanel.Show()
                objfrmDeptOrderEntryPanel.EditOrder(lobjOrderInfo)
                ' Removing before adding keeps exactly one subscription per event. The reuse path
                ' does not touch handlers because the ones attached at creation stay in place.
                RemoveHandler objfrmDeptOrderEntryPanel.OrderSent, AddressOf HideOrderEntryControl
                AddHandler objfrmDeptOrderEntryPanel.OrderSent, AddressOf HideOrderEntryControl
                RemoveHandler objfrmDeptOrderEntryPanel.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
                AddHandler objfrmDeptOrderEntryPanel.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
            Else
                objfrmDeptOrderEntryPanel.SuspendLayout()
                objfrmDeptOrderEntryPanel.Activate()
                objfrmDeptOrderEntryPanel.Show()
                objfrmDeptOrderEntryPanel.EditOrder(lobjOrderInfo)

            End If
            objfrmDeptOrderEntryPanel.ResumeLayout()
        ElseIf lobjOrderInfo.MarketID = Constants.General.MKT_REPO_VALUE Then
            If Not objfrmFloatingOrder Is Nothing Then
                objfrmFloatingOrder.Close()
            End If

            ' The repo form follows the same create-or-reuse pattern as the debt panel. Here only
            ' ForceFullOrderSent is wired, and focus is set after EditOrder on both paths.
            If objfrmRepoOrderEntry Is Nothing Then
                objfrmRepoOrderEntry = New frmRepoOrderEntry()
                objfrmRepoOrderEntry.SuspendLayout()
                AddOwnedForm(objfrmRepoOrderEntry)
                objfrmRepoOrderEntry.Show()
                objfrmRepoOrderEntry.EditOrder(lobjOrderInfo)
                objfrmRepoOrderEntry.setFocusOnControl()
                RemoveHandler objfrmRepoOrderEntry.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
                AddHandler objfrmRepoOrderEntry.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
            Else
                objfrmRepoOrderEntry.SuspendLayout()
                objfrmRepoOrderEntry.Activate()
                objfrmRepoOrderEntry.Show()
                objfrmRepoOrderEntry.EditOrder(lobjOrderInfo)
                objfrmRepoOrderEntry.setFocusOnControl()

            End If
            objfrmRepoOrderEntry.ResumeLayout()
        ElseIf lobjOrderInfo.MarketID = Constants.General.MKT_OFS_VALUE Then
            ' An OFS edit closes both the floating order form and the debt panel before showing
            ' the OFS form.
            If Not objfrmFloatingOrder Is Nothing Then
                objfrmFloatingOrder.Close()
            End If
            If Not objfrmDeptOrderEntryPanel Is Nothing Then
                objfrmDeptOrderEntryPanel.Close()
            End If

            ' The OFS form is an MDI child of this window. Mode is set to Edit before Show and
            ' EditOrder on both paths.
            If objfrmOFSOrderEntry Is Nothing Then
                objfrmOFSOrderEntry = New frmOFS
                objfrmOFSOrderEntry.MdiParent = Me
                AddOwnedForm(objfrmDeptOrderEntryPanel)
                objfrmOFSOrderEntry.Mode = OrderEntry.CashOrderEntry.MODES.Edit
                objfrmOFSOrderEntry.Show()
                objfrmOFSOrderEntry.EditOrder(lobjOrderInfo)
                RemoveHandler objfrmOFSOrderEntry.OrderSent, AddressOf HideOrderEntryControl
                AddHandler objfrmOFSOrderEntry.OrderSent, AddressOf HideOrderEntryControl
                RemoveHandler objfrmOFSOrderEntry.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
                AddHandler objfrmOFSOrderEntry.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
            Else
                objfrmOFSOrderEntry.Activate()
                objfrmOFSOrderEntry.Mode = OrderEntry.CashOrderEntry.MODES.Edit
                objfrmOFSOrderEntry.Show()
                objfrmOFSOrderEntry.EditOrder(lobjOrderInfo)
            End If
            ' If an OFS orders list is registered in objDataSetARR and visible, it is hidden so
            ' the OFS edit form stays in front.
            If Not objDataSetARR Is Nothing Then
                Dim lfrmListOrders As Form = CType(objDataSetARR.Item(Constants.OFSOrders), frmListOrders)
                If Not lfrmListOrders Is Nothing Then
                    If lfrmListOrders.Visible Then
                        lfrmListOrders.Hide()
                    End If
                End If
            End If

        ElseIf lobjOrderInfo.MarketID = Constants.General.MKT_EQUITY_VALUE AndAlso _
            (lobjOrderInfo.BookType = Constants.General.ORDER_TYPE_ODDLOT_VALUE OrElse lobjOrderInfo.BookType = Constants.General.ORDER_TYPE_ODDLOTGrab_VALUE) Then
            ' Equity odd-lot orders open through the odd-lot menu handler in Edit mode, passing
            ' the cash order object filled above.
            mntOddLots_Clicked(OrderEntry.CashOrderEntry.MODES.Edit, lobjCashOrderInfo)
        Else
            ' Tokens of 50000000 and above are multi-leg scripts. The token column is compared
            ' numerically.
            If lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Token) >= 50000000 Then 'Multi-leg Script
                Dim larrCustomFlags As ArrayList
                Dim lstrExistingScriptKey As String = OrderEntry.CashOrderEntry.DATENULL
                'Get Existing Script Subscription
                lstrExistingScriptKey = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Token) & Constants.KEY_SEPERATOR & lobjOrderInfo.ExchangeID & Constants.KEY_SEPERATOR & lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Market)

                larrCustomFlags = GetCurrentlySelectedScript(lstrExistingScriptKey)
                Dim lintOrderType As Integer = 0

                ' The multi-leg form takes 1 for a buy and 2 for any other indicator.
                If lobjOrderInfo.BuySellIndicator = EN_BUY_VALUE Then
                    lintOrderType = 1
                Else
                    lintOrderType = 2
                End If

                If Not frmMultiLegOrderEntry Is Nothing Then

                End If
                ' The order is cast to DerivativesOrderInfo, so this path requires that the row
                ' went through the derivatives branch above. The early Return skips the
                ' llngOrderOpenCount assignment at the end.
                OpenMultiLegOrder(lintOrderType, lstrExistingScriptKey, CType(lobjOrderInfo, OrderEntry.DerivativesOrderInfo))
                frmMultiLegOrderEntry.ChangeLabeltoModify()
                frmMultiLegOrderEntry.PlaceOrder(CType(lobjOrderInfo, OrderEntry.DerivativesOrderInfo))
                Return
            Else
                ' Fast order entry applies only to currency, equity, commodities and derivatives.
                ' Other markets, including EGR and SLB, fall through to the floating order form.
                If gblnFastOrderEntry Then
                    If Not objfrmFloatingOrder Is Nothing AndAlso objfrmFloatingOrder.Visible Then
                        objfrmFloatingOrder.Close()
                    End If
                    If Not objfrmDeptOrderEntryPanel Is Nothing AndAlso objfrmDeptOrderEntryPanel.Visible Then
                        objfrmDeptOrderEntryPanel.Close()
                    End If
                    If lobjOrderInfo.MarketID = Constants.General.MKT_CURRENCY_VALUE OrElse lobjOrderInfo.MarketID = Constants.General.MKT_EQUITY_VALUE OrElse lobjOrderInfo.MarketID = Constants.General.MKT_COMMODITIES_VALUE OrElse lobjOrderInfo.MarketID = Constants.General.MKT_DERIVATIVE_VALUE Then
                        lobjOrderInfo.Token = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Token)
                        ' The fast entry form is recreated when missing or disposed. Handlers and
                        ' ownership are set only at creation.
                        If IsNothing(frmFOFE) OrElse frmFOFE.IsDisposed Then
                            frmFOFE = New frmFastOrderEntryPanel
                            frmFOFE.InitializeBackOfficeIDControl()
                            RemoveHandler frmFOFE.OrderSent, AddressOf OrderSentShowBroadCastMsg
                            AddHandler frmFOFE.OrderSent, AddressOf OrderSentShowBroadCastMsg
                            AddOwnedForm(frmFOFE)
                        End If
                        frmFOFE.SetFormDetails()
                        ' Modify mode is set on the order before PlaceOrder. Equity passes the
                        ' cash object and the other three markets pass the derivatives object. The
                        ' Return skips the final flag assignment.
                        lobjOrderInfo.Mode = HTTPRequestHelper.Fofe.FofeMode.MODIFY
                        If lobjOrderInfo.MarketID = Constants.General.MKT_EQUITY_VALUE Then
                            frmFOFE.PlaceOrder(lobjCashOrderInfo)
                        Else
                            frmFOFE.PlaceOrder(lobjDerOrderInfo)
                        End If

                        frmFOFE.Activate()
                        frmFOFE.Show()
                        frmFOFE.setFocusOnControl()
                        Return
                    End If
                End If

                ' The debt panel is closed before a floating order form is shown.
                If Not objfrmDeptOrderEntryPanel Is Nothing Then
                    objfrmDeptOrderEntryPanel.Close()
                End If

                ' Cash and derivative-family markets each keep their own cached floating form, and
                ' objfrmFloatingOrder is pointed at the one for this market. For any other market,
                ' the current objfrmFloatingOrder is left as it is.
                If lobjOrderInfo.Market = Constants.General.MKT_EQUITY OrElse lobjOrderInfo.Market = Constants.General.MKT_EGR Then
                    If objfrmCashFloatingOrder Is Nothing Then
                        objfrmCashFloatingOrder = New frmFloatingOrder
                        AddOwnedForm(objfrmCashFloatingOrder)
                    End If
                    objfrmFloatingOrder = Nothing
                    objfrmFloatingOrder = objfrmCashFloatingOrder
                ElseIf lobjOrderInfo.Market = Constants.General.MKT_CURRENCY OrElse lobjOrderInfo.Market = Constants.General.MKT_DERIVATIVE OrElse lobjOrderInfo.Market = Constants.General.MKT_SLB OrElse lobjOrderInfo.Market = Constants.General.MKT_COMMODITIES Then
                    If objfrmDerivativeFloatingOrder Is Nothing Then
                        objfrmDerivativeFloatingOrder = New frmFloatingOrder
                        AddOwnedForm(objfrmDerivativeFloatingOrder)
                    End If
                    objfrmFloatingOrder = Nothing
                    objfrmFloatingOrder = objfrmDerivativeFloatingOrder
                End If

                ' A new generic floating form is created only when no family form was selected and
                ' none exists. Otherwise the existing form is reused: it is loaded with the order,
                ' made visible, activated and focused.
                If objfrmFloatingOrder Is Nothing Then
                    objfrmFloatingOrder = New frmFloatingOrder()
                    AddOwnedForm(objfrmFloatingOrder)
                    objfrmFloatingOrder.EditOrder(lobjOrderInfo)
                    objfrmFloatingOrder.Show()
                    objfrmFloatingOrder.SetFocusToControl()
                Else
                    objfrmFloatingOrder.EditOrder(lobjOrderInfo)
                    objfrmFloatingOrder.Visible = True
                    objfrmFloatingOrder.Activate()
                    objfrmFloatingOrder.SetFocusToControl()
                End If
            End If
        End If

        ' Reached only by the paths that do not return early, so the multi-leg and fast order
        ' entry routes leave llngOrderOpenCount unchanged.
        llngOrderOpenCount = True
    End Sub

End Class

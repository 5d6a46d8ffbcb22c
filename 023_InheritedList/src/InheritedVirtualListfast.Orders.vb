' Turns the ticked rows of this list view into one delimited order-instruction string, and ticks
' or unticks every row on request. GetAllOrders reads a window of row indices starting at
' ItemCount. It looks each ticked row up as a security (equity or EGR rows) or as a contract (all
' other instruments), using the SQL script helper when one is passed and the plain script helper
' otherwise. It then appends a fixed sequence of member header strings, instrument fields and
' order fields taken from numbered subitem columns. The looked-up instrument is stored in
' SecurityInfo or ContractInfo.
Imports System.Text
Imports Utilities
Imports Constants.General

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

#Region " Decleration "

    ''' <summary>
    ''' Maps exchange text and instrument-name text to numeric ids for every ticked row. It is
    ''' dereferenced without a null check, so if it has no value, GetAllOrders ends through its
    ''' catch block and returns an empty string.
    ''' </summary>
    Private m_UtilityEMS As UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Written in the equity branch just before the timestamp; the contract branch writes the login
    ''' user id in that slot instead.
    ''' </summary>
    Private m_nSessionMaxScripID As Long
    ''' <summary>
    ''' Consulted only for row 0: when the list shows check boxes and this is False, the first row
    ''' is skipped even if it is ticked.
    ''' </summary>
    Private m_bIsCWCContractChecked As Boolean
    ''' <summary>
    ''' Appended as is, together with the next three strings, at the start of every row block in
    ''' both branches, in the order property, batch, issue, details.
    ''' </summary>
    Private m_sContractProperty As String
    Private m_sBatchIndicator As String
    Private m_sIssueIndicator As String
    Private m_sContractDetails As String
    ''' <summary>
    ''' Appended right after the product code in both branches.
    ''' </summary>
    Private m_sSecurityAlias As String
    Private m_sParamOrderRate As String
    ''' <summary>
    ''' Written after the strike slots in both branches; the contract branch also writes the row's
    ''' own option type just before it.
    ''' </summary>
    Private m_sOptionType As String
    Private m_sPriceScaleIndicator As String
    ''' <summary>
    ''' Written only by the contract branch, after the second product code.
    ''' </summary>
    Private m_sContractValue As String
    ''' <summary>
    ''' The expiry and strike type strings follow each other in both branches, just before the first
    ''' run of delimiters.
    ''' </summary>
    Private m_sExpiryDateType As String
    Private m_sStrikePriceType As String
    ''' <summary>
    ''' Recomputed for each contract row before its block is written: CTCI_TOK for DGCX commodity
    ''' rows and empty for all others, so a value never carries over from one row to the next.
    ''' </summary>
    Private m_sCommodityCtci As String

#End Region

#Region " Functions "

    ''' <summary>
    '''   Find all Orders in the ListView that have their check boxes checked and
    ''' generate a text representation of the imporant features
    ''' </summary>
    Public Function GetAllOrders(ByVal ItemCount As Integer, ByVal AdminUsrId As String, ByRef UtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails, ByRef UtilityScriptSql As UtilitiesHelper.UtilityScritSql, ByRef UtilityScript As UtilitiesHelper.UtilityScript, ByRef DefaultProtectionPercentage As Double, Optional ByVal DefBulkOrdCount As Integer = 1) As String
        ' Raised before any row is read, so anything the handlers change in the items is already
        ' in place when the loop reads columns and check states.
        RaiseEvent RefreshListView()
        ' One builder collects every row in the window; if an exception is thrown, everything
        ' built so far is dropped.
        Dim sbSetOrderSB As New StringBuilder
        Try
            ' The Finally block resets the cursor on every exit, including the returns inside the
            ' loop.
            Cursor = Cursors.WaitCursor
            sbSetOrderSB.Clear()

            Dim Count As Integer = 0
            Dim nTotalSubOrder As Integer = 0
            ' nTotalSubOrder equals ItemCount only until the first ticked row has been written, so
            ' only that row gets the count prefix. Example: ItemCount 5 with rows 5 and 6 ticked
            ' gives "5" & cGenToken before row 5 and a bare cGenToken before row 6.
            nTotalSubOrder = ItemCount
            Dim nListCount As Integer
            ' Both ends of the range are inclusive, so DefBulkOrdCount + 1 indices are visited:
            ' with ItemCount 0 and the default DefBulkOrdCount of 1, rows 0 and 1.
            For lnOrderIndex As Integer = ItemCount To ItemCount + DefBulkOrdCount
                nListCount = Items.Count
                ' Going past the last row returns the text built so far, without the closing
                ' cGenToken added at the other exits. An ItemCount at or beyond Items.Count
                ' returns an empty string.
                If (lnOrderIndex >= nListCount) Then
                    Return sbSetOrderSB.ToString()
                End If

                Dim oSelectedItem As ListViewItem = Items(lnOrderIndex)
                ' Row 0 is left out when check boxes are shown unless m_bIsCWCContractChecked is
                ' True; skipped rows do not advance nTotalSubOrder.
                If ((lnOrderIndex = 0) AndAlso (CheckBoxes) _
                    AndAlso (m_bIsCWCContractChecked = False)) Then
                    Continue For
                End If

                ' An unticked row adds no text and is not counted.
                If (oSelectedItem.Checked = False) Then
                    Continue For
                End If

                ' Column 1 holds the instrument text: MKT_EQUITY or MKT_EGR take the security
                ' path, and every other value takes the contract path.
                Dim lsInstrument As String = oSelectedItem.SubItems(1).Text
                If nTotalSubOrder = ItemCount Then
                    sbSetOrderSB.Append(nTotalSubOrder & cGenToken)
                Else
                    sbSetOrderSB.Append(cGenToken)
                End If
                If ((lsInstrument = MKT_EQUITY) OrElse (lsInstrument = MKT_EGR)) Then
                    Dim lsExchange As String = oSelectedItem.SubItems(0).Text
                    Dim lsInstrname As String = oSelectedItem.SubItems(1).Text.Trim()
                    Dim lsAction As String = oSelectedItem.SubItems(2).Text
                    Dim lsSymbol As String = oSelectedItem.SubItems(3).Text.Trim()
                    Dim lsExpiryDate As String = oSelectedItem.SubItems(4).Text
                    ' The column 16 back-office id is used to find the trading sub-user, and it is
                    ' also the value written when column 15 equals cSell.
                    Dim sBackOfficeId As String = oSelectedItem.SubItems(16).Text
                    Dim lsRetentionType As String = oSelectedItem.SubItems(14).Text.Trim()

                    ' The mapped retention id is written later, and only for exchanges other than
                    ' NSE.
                    Dim lsRetentionTypeID As String = GetRetentionTypeId(lsRetentionType)

                    sbSetOrderSB.Append(m_sContractProperty) 'CTPR    >> Contract Property 
                    sbSetOrderSB.Append(m_sBatchIndicator) 'BATI    >> Batch Begin Indicator 
                    sbSetOrderSB.Append(m_sIssueIndicator)
                    sbSetOrderSB.Append(m_sContractDetails) 'CTCI    >> Contract Details Data 

                    ' The numeric exchange id from column 0 selects the ZALVITRO and NSE variants
                    ' below and is written twice as the exchange fields.
                    Dim nExchangeSegmentID As Integer = m_UtilityEMS.GetExchangeId(lsExchange)
                    ' The SQL helper is used whenever it is present. It gets the mapped exchange
                    ' segment id, as the other helper does.
                    If UtilityScriptSql IsNot Nothing Then
                        If lsInstrument = MKT_EGR Then
                            ' SecurityInfo is a property of this control and is overwritten for
                            ' each equity row. The EGR and equity lookups differ only in the
                            ' market value they pass.
                            Me.SecurityInfo = CType(UtilityScriptSql.GetScript(nExchangeSegmentID, MKT_EGR_VALUE, lsSymbol, lsExpiryDate), SecurityBase)
                        Else
                            Me.SecurityInfo = CType(UtilityScriptSql.GetScript(nExchangeSegmentID, MKT_EQUITY_VALUE, lsSymbol, lsExpiryDate), SecurityBase)
                        End If
                    Else
                        If lsInstrument = MKT_EGR Then
                            Me.SecurityInfo = CType(UtilityScript.GetScript(nExchangeSegmentID, MKT_EGR_VALUE, lsSymbol, lsExpiryDate), SecurityBase)
                        Else
                            Me.SecurityInfo = CType(UtilityScript.GetScript(nExchangeSegmentID, MKT_EQUITY_VALUE, lsSymbol, lsExpiryDate), SecurityBase)
                        End If

                    End If
                    ' If no security is found, the row writes nothing beyond the count or
                    ' cGenToken prefix already appended, but it still advances nTotalSubOrder.
                    If Me.SecurityInfo IsNot Nothing Then
                        ' The product code is the security id; each appendBlankSpaces call is
                        ' given the width of its field, here 10.
                        sbSetOrderSB.Append(appendBlankSpaces(CStr(Me.SecurityInfo.Id), 10)) 'PRCD    >> Product Code 
                        sbSetOrderSB.Append(m_sSecurityAlias)
                        sbSetOrderSB.Append(appendBlankSpaces(Me.SecurityInfo.Name.Trim(), 10))

                        sbSetOrderSB.Append(appendBlankSpaces(oSelectedItem.SubItems(3).Text.Trim(), 20)) 'GSIN    >> Generic Instrument
                        ' The column 4 expiry text is given a width of 2.
                        sbSetOrderSB.Append(appendBlankSpaces(oSelectedItem.SubItems(4).Text, 2))
                        ' This append and the next two write empty text into the 10-wide, 20-wide
                        ' and 10-wide slots, so the later fields keep their places.
                        Dim lnSecondPrice As String = cEMPTY
                        sbSetOrderSB.Append(appendBlankSpaces(lnSecondPrice, 10))
                        Dim lnSecondPrice1 As String = cEMPTY
                        sbSetOrderSB.Append(appendBlankSpaces(lnSecondPrice1, 20))
                        sbSetOrderSB.Append(appendBlankSpaces(cEMPTY, 10))
                        sbSetOrderSB.Append(m_sOptionType) 'OPTT    >> Option Type
                        Dim lnProductType As String = cEMPTY
                        ' Column 20 is read here as the product type, and read again further down
                        ' as the auction flag.
                        lnProductType = oSelectedItem.SubItems(20).Text.Trim()
                        'Segment
                        If (lsInstrument = MKT_EGR) Then
                            sbSetOrderSB.Append(MKT_EGR_VALUE)
                            sbSetOrderSB.Append(CNC)
                        Else
                            sbSetOrderSB.Append(MKT_EQUITY_VALUE)
                            If lnProductType = PRODUCT_TYPE_MTF Then
                                sbSetOrderSB.Append(MTF)
                            ElseIf lnProductType = PRODUCT_TYPE_PTST Then
                                sbSetOrderSB.Append(PTST)
                            Else
                                sbSetOrderSB.Append(MKT_EQUITY_VALUE)
                            End If
                        End If
                        sbSetOrderSB.Append(m_sPriceScaleIndicator) 'PRIC    >> Price Scale Indicator
                        sbSetOrderSB.Append(nExchangeSegmentID) 'EXCI    >> Exchange Instrument
                        ' The same exchange id is written again for the next field.
                        sbSetOrderSB.Append(nExchangeSegmentID)
                        ' For ZALVITRO the scrip reference number comes before the token. Every other
                        ' exchange writes the token first.
                        If nExchangeSegmentID = EX_ZALVITRO_VALUE Then
                            'Scrip Ref No in case of ZALVITRO
                            sbSetOrderSB.Append(appendBlankSpaces(Constants.OrderConstants.SCRIPREFNO, 10))
                            sbSetOrderSB.Append(appendBlankSpaces(CStr(Me.SecurityInfo.Token), 10))
                        Else
                            sbSetOrderSB.Append(appendBlankSpaces(CStr(Me.SecurityInfo.Token), 10))
                            sbSetOrderSB.Append(appendBlankSpaces(Constants.OrderConstants.SCRIPREFNO, 10))
                        End If
                        sbSetOrderSB.Append(m_sExpiryDateType)
                        sbSetOrderSB.Append(m_sStrikePriceType)
                        sbSetOrderSB.Append(cDlmt)
                        sbSetOrderSB.Append(cEmptyDlmt)
                        sbSetOrderSB.Append(cEmptyDlmt)
                        sbSetOrderSB.Append(cDlmt)
                        sbSetOrderSB.Append(ORDI) 'ORDI > Order Data
                        sbSetOrderSB.Append(cERDeclOffsetFieldValue)

                        ' The position of the back-office id in SubUserBackOfficeIds selects the
                        ' entry at the same position in SubUserIds, so both arrays must be in the
                        ' same order, and SubUserIds must be at least as long. A null or empty
                        ' list, or an id that is not found, writes cEmptyDlmt instead.
                        Dim naIndexSubUserId As Integer = -1
                        If (UtilityLoginDetails.SubUserBackOfficeIds IsNot Nothing) Then
                            Dim sSubUserBackOfficeIds As String() = UtilityLoginDetails.SubUserBackOfficeIds
                            If (sSubUserBackOfficeIds.Length > 0) Then
                                naIndexSubUserId = Array.IndexOf(sSubUserBackOfficeIds, sBackOfficeId)
                                Dim sSubUserId1 As String = cEMPTY
                                If (naIndexSubUserId <> -1) Then
                                    sSubUserId1 = UtilityLoginDetails.SubUserIds(naIndexSubUserId)
                                    sbSetOrderSB.Append(sSubUserId1 & cDlmt) 'TUID    >> TradingUserID
                                Else
                                    sbSetOrderSB.Append(cEmptyDlmt)
                                End If
                            Else
                                sbSetOrderSB.Append(cEmptyDlmt)
                            End If
                        Else
                            sbSetOrderSB.Append(cEmptyDlmt)
                        End If

                        ' Disclosed quantity from column 18 is sent only for ZALVITRO and NSE, and only
                        ' when column 15 is neither PTST_PRODUCT nor MTF_PRODUCT. Otherwise the
                        ' field is left empty.
                        If nExchangeSegmentID = EX_ZALVITRO_VALUE OrElse nExchangeSegmentID = EX_NSE_VALUE Then
                            If (oSelectedItem.SubItems(15).Text.Trim() = PTST_PRODUCT OrElse oSelectedItem.SubItems(15).Text.Trim() = MTF_PRODUCT) Then
                                sbSetOrderSB.Append(cDlmt)
                            Else
                                sbSetOrderSB.Append(oSelectedItem.SubItems(18).Text.Trim() & cDlmt)
                            End If
                        Else
                            sbSetOrderSB.Append(cDlmt)
                        End If

                        sbSetOrderSB.Append(cValidityFlag) 'VALI    >> Validity Flag
                        sbSetOrderSB.Append(cEmptyDlmt)
                        ' The column 19 order type is mapped through GetOrderTypeIdContract here,
                        ' and again before the auction flag.
                        Dim lsOrderTypeSPDO As String = oSelectedItem.SubItems(19).Text.Trim()

                        sbSetOrderSB.Append(GetOrderTypeIdContract(lsOrderTypeSPDO) & cDlmt) 'ORTP    >> Order Type

                        ' The action is upper-cased before it is compared with cBuy; any other
                        ' value, including empty, is sent as SELL_VALUE.
                        If (lsAction.ToUpper() = cBuy) Then
                            sbSetOrderSB.Append(BUY_VALUE & cDlmt)   'BSOI    >> Buy Sell Order Indicator
                        Else
                            sbSetOrderSB.Append(SELL_VALUE & cDlmt)   'BSOI    >> Buy Sell Order Indicator
                        End If

                        ' The column 9 quantity fills two fields in a row.
                        sbSetOrderSB.Append(oSelectedItem.SubItems(9).Text & cDlmt)   'QUAN    >> Quantity
                        sbSetOrderSB.Append(oSelectedItem.SubItems(9).Text & cDlmt)   'QUAN    >> Quantity
                        ' Column 12 and LPSH are followed by SPLM and the column 10 value.
                        sbSetOrderSB.Append(oSelectedItem.SubItems(12).Text & LPSH)
                        sbSetOrderSB.Append(SPLM)
                        ' The column 10 value is kept to decide the ZALVITRO protection fallback
                        ' below.
                        Dim lsSPDOrderPriceShareMultiplier As String = oSelectedItem.SubItems(10).Text.Trim()
                        sbSetOrderSB.Append(lsSPDOrderPriceShareMultiplier & cDlmt)
                        Dim lsProtectionPerDSQ As String = oSelectedItem.SubItems(11).Text.Trim()
                        ' An empty column 11 writes cEmptyDlmt; otherwise the text is written with
                        ' a delimiter.
                        If (lsProtectionPerDSQ.Length = 0) Then
                            sbSetOrderSB.Append(cEmptyDlmt)
                        Else
                            sbSetOrderSB.Append(lsProtectionPerDSQ & cDlmt)
                        End If
                        sbSetOrderSB.Append(cEmptyDlmt)
                        sbSetOrderSB.Append(cERDeclOffsetFieldValue)
                        sbSetOrderSB.Append(cDlmt)
                        sbSetOrderSB.Append(SPLM)
                        ' The comparison is made without trimming, so a value with surrounding
                        ' spaces writes cNoVal.
                        If (oSelectedItem.SubItems(15).Text = cSell) Then
                            sbSetOrderSB.Append(sBackOfficeId)
                        Else
                            sbSetOrderSB.Append(cNoVal)
                        End If
                        sbSetOrderSB.Append(LPSH)

                        'in case we have not entered any protection percnetage while placing the order, we check for security level default protection 
                        If (nExchangeSegmentID = EX_ZALVITRO_VALUE AndAlso (lsSPDOrderPriceShareMultiplier.Trim().Length = 0 OrElse CDec(lsSPDOrderPriceShareMultiplier) = 0) AndAlso lsOrderTypeSPDO = ORDER_TYPE_RL) Then
                            If (String.IsNullOrWhiteSpace(lsProtectionPerDSQ) = False) Then
                                sbSetOrderSB.Append(CDbl(lsProtectionPerDSQ) * 100000000)
                            ElseIf (SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(SecurityInfo.defaultProtPer) AndAlso CDbl(SecurityInfo.defaultProtPer) > 0) Then
                                sbSetOrderSB.Append(CDbl(SecurityInfo.defaultProtPer) * 100000000)
                            ElseIf (DefaultProtectionPercentage > 0) Then
                                sbSetOrderSB.Append(DefaultProtectionPercentage * 100000000)
                            Else
                                sbSetOrderSB.Append(cEMPTY)
                            End If
                        Else
                            sbSetOrderSB.Append(cEMPTY)
                        End If

                        sbSetOrderSB.Append(SLKID)
                        sbSetOrderSB.Append(TradingAccount)

                        ' The exchange id is looked up again: NSE gets an empty field, and every
                        ' other exchange gets the retention id mapped from column 14.
                        If m_UtilityEMS.GetExchangeId(lsExchange) = EX_NSE_VALUE Then 'TAIN    >> Trading AcCount Identifier
                            sbSetOrderSB.Append(cEmptyDlmt)
                        Else
                            sbSetOrderSB.Append(lsRetentionTypeID & cDlmt)
                        End If

                        sbSetOrderSB.Append(cEmptyDlmt)

                        ''Stop Loss Counter Leg
                        If (oSelectedItem.SubItems(15).Text.Trim() = cMKT OrElse oSelectedItem.SubItems(15).Text.Trim().ToUpper() = cSell.ToUpper()) Then
                            sbSetOrderSB.Append(cValidityFlag)
                        Else
                            sbSetOrderSB.Append(SLCT)
                        End If

                        sbSetOrderSB.Append(cDlmt)

                        ' Column 17 holds the client category text.
                        Dim lsExchBSxxDXB As String = oSelectedItem.SubItems(17).Text
                        ' Client category is encoded only for ZALVITRO: INSTITUTION becomes IDX, SPLCLI
                        ' becomes NCX, and anything else becomes cxxx. Other exchanges get a bare
                        ' delimiter.
                        If (nExchangeSegmentID = EX_ZALVITRO_VALUE) Then
                            If lsExchBSxxDXB = INSTITUTION Then
                                sbSetOrderSB.Append(IDX)
                            ElseIf lsExchBSxxDXB = SPLCLI Then
                                sbSetOrderSB.Append(NCX)
                            Else
                                sbSetOrderSB.Append(cxxx)
                            End If
                        Else
                            sbSetOrderSB.Append(cDlmt)
                        End If

                        sbSetOrderSB.Append(cServiceMode) 'SMDE    >> Service Mode
                        ' AdminUsrId is trimmed here, so a Nothing value throws and is caught by
                        ' the catch block.
                        sbSetOrderSB.Append(AdminUsrId.Trim & cDlmt)

                        'Client account id
                        Dim lsClientAccountID As String = oSelectedItem.SubItems(23).Text.Trim()
                        ' The column 23 client account id is followed by cClientAccountType.
                        sbSetOrderSB.Append(lsClientAccountID & cClientAccountType)

                        ' ZALVITRO writes SNA. Other exchanges write the entering user id wrapped in
                        ' LPSH and cEntByDlmt.
                        If (nExchangeSegmentID = EX_ZALVITRO_VALUE) Then
                            sbSetOrderSB.Append(SNA)
                        Else
                            Dim EnteringBy As String = CStr(UtilityLoginDetails.UserId)
                            sbSetOrderSB.Append(LPSH & EnteringBy & cEntByDlmt)
                        End If

                        ' Joining Date.Now to a string converts it with the current culture's date
                        ' format, so the timestamp text depends on machine settings.
                        sbSetOrderSB.Append(m_nSessionMaxScripID & cDlmt & Date.Now & cRejectTimeStamp)

                        sbSetOrderSB.Append(GetOrderTypeIdContract(lsOrderTypeSPDO) & cDlmt)
                        sbSetOrderSB.Append(cDlmt)
                        ' cYes in column 20 writes AXI1; anything else writes AXI2.
                        Dim lsAuctionFlagSPDO As String = oSelectedItem.SubItems(20).Text.Trim()
                        If (lsAuctionFlagSPDO = cYes) Then
                            sbSetOrderSB.Append(AXI1)
                        Else
                            sbSetOrderSB.Append(AXI2)
                        End If

                        sbSetOrderSB.Append(cDlmt)
                        sbSetOrderSB.Append(cDlmt)
                        ' The cIOC default is replaced at once by column 13. PARAMORDERIOC in that
                        ' column is sent as cMKT, and other values are sent unchanged.
                        Dim lsIOC As String = cIOC
                        lsIOC = oSelectedItem.SubItems(13).Text.Trim()
                        If lsIOC = Constants.OrderConstants.PARAMORDERIOC Then
                            lsIOC = cMKT
                        End If
                        sbSetOrderSB.Append(lsIOC & cDlmt)

                        sbSetOrderSB.Append(cDlmt)
                        ''UnChangedd Since Last 
                        Dim lsExchTickBSxxDXB As String = oSelectedItem.SubItems(22).Text.Trim()
                        ' Only an exact "N" in column 22 writes AXI2; empty or any other text
                        ' writes AXI1.
                        If (lsExchTickBSxxDXB = "N") Then
                            sbSetOrderSB.Append(AXI2)
                        Else
                            sbSetOrderSB.Append(AXI1)
                        End If

                        sbSetOrderSB.Append(cEmptyDlmt)
                        sbSetOrderSB.Append(cEmptyDlmt)
                        ' The login key closes the equity block.
                        sbSetOrderSB.Append(UtilityLoginDetails.LoginKeyValue) 'LKEY    >> Login Key 

                    End If
                Else
                    ' Every other instrument is handled as a contract: the scrip name comes from
                    ' column 5, and the expiry, strike and option type from columns 6 to 8.
                    Dim strSecID As String
                    Dim lsExchange As String = oSelectedItem.SubItems(0).Text
                    Dim lsInstrname As String = oSelectedItem.SubItems(1).Text.Trim()
                    Dim lsSymbol As String = oSelectedItem.SubItems(3).Text.Trim()
                    Dim lsScripName As String = oSelectedItem.SubItems(5).Text.Trim()
                    Dim lsExpiryDate As String = oSelectedItem.SubItems(6).Text.Trim()
                    Dim lsStrikePrice As String = oSelectedItem.SubItems(7).Text.Trim()
                    Dim lsOptionType As String = oSelectedItem.SubItems(8).Text.Trim()
                    Dim lsIOC As String = oSelectedItem.SubItems(13).Text
                    Dim lsRetentionType As String = oSelectedItem.SubItems(14).Text.Trim()
                    Dim lsOrderType As String = oSelectedItem.SubItems(19).Text.Trim()
                    ' The text form of the exchange id is written twice as this branch's exchange
                    ' fields.
                    strSecID = m_UtilityEMS.GetExchangeId(lsExchange).Trim()
                    lsInstrname = oSelectedItem.SubItems(1).Text.Trim()
                    Dim nExchangeSegmentID As Integer = m_UtilityEMS.GetExchangeId(lsExchange)
                    ' The instrument id from the column 1 name selects the SLB, ITP, derivative,
                    ' currency and commodity handling below.
                    Dim nInstrumentID As Integer = m_UtilityEMS.GetMarketId(lsInstrname)
                    ' The segment id is derived from the scrip name, MKT_CPS and the exchange
                    ' text, and is written after the segment indicator.
                    Dim nSegmentIDBasedOnInstrument As Integer = UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(lsScripName, MKT_CPS, lsExchange)
                    Dim lnExpiryDateL As Int64
                    ' The expiry text is turned into a long by the SQL helper when one is present,
                    ' and by the plain helper otherwise. That value is both a lookup key and the
                    ' written expiry field.
                    If (Not UtilityScriptSql Is Nothing) Then
                        ' Both helpers get the mapped segment id.
                        lnExpiryDateL = UtilityScriptSql.GetLongExpiryDateForScript(nExchangeSegmentID, lsExpiryDate, nInstrumentID)
                    Else
                        lnExpiryDateL = UtilityScript.GetLongExpiryDateForScript(nExchangeSegmentID, lsExpiryDate, nInstrumentID)
                    End If

                    ' The strike stays "-1" when column 7 is empty; otherwise the helper converts
                    ' it for the instrument id.
                    Dim lsActualStrikePrice As String = CStr(-1)
                    lsStrikePrice.Trim()
                    If lsStrikePrice <> cEMPTY Then
                        lsActualStrikePrice = UtilitiesHelper.UtilityScript.GetActualStrikePrice(lsStrikePrice, nInstrumentID)
                    End If
                    If Not UtilityScriptSql Is Nothing Then
                        ' Like SecurityInfo, ContractInfo is a property of this control and is
                        ' overwritten for each contract row. The lookup key is segment,
                        ' instrument, symbol, scrip name, expiry, strike and option type.
                        ContractInfo = CType(UtilityScriptSql.GetScript(nExchangeSegmentID, nInstrumentID, lsSymbol, lsScripName, CStr(lnExpiryDateL), lsActualStrikePrice, lsOptionType), ContractBase)
                    Else
                        ContractInfo = CType(UtilityScript.GetScript(nExchangeSegmentID, nInstrumentID, lsSymbol, lsScripName, CStr(lnExpiryDateL), lsActualStrikePrice, lsOptionType), ContractBase)
                    End If

                    ' This is set before the null check below, so it holds this row's value even
                    ' when no contract is found.
                    If ((nExchangeSegmentID = EX_DGCX_VALUE) AndAlso (nInstrumentID = MKT_COMMODITIES_VALUE)) Then
                        m_sCommodityCtci = CTCI_TOK
                    Else
                        m_sCommodityCtci = cEMPTY
                    End If

                    ' As in the equity branch, a missing contract leaves only the prefix for this
                    ' row.
                    If Me.ContractInfo IsNot Nothing Then
                        sbSetOrderSB.Append(m_sContractProperty) 'CTPR    >> Contract Property 
                        sbSetOrderSB.Append(m_sBatchIndicator) 'BATI    >> Batch Begin Indicator 
                        sbSetOrderSB.Append(m_sIssueIndicator)
                        sbSetOrderSB.Append(m_sContractDetails) 'CTCI    >> Contract Details Data 

                        If Not Me.ContractInfo Is Nothing Then
                            sbSetOrderSB.Append(appendBlankSpaces(CStr(Me.ContractInfo.Id), 10)) 'PRCD    >> Product Code 
                        Else
                            sbSetOrderSB.Append(cEMPTY)
                        End If
                        sbSetOrderSB.Append(m_sSecurityAlias)
                        sbSetOrderSB.Append(appendBlankSpaces(lsScripName.Trim(), 10))
                        ' SLB rows take the generic instrument from the contract's SCFiller1; all
                        ' other rows use the column 3 symbol.
                        If (nInstrumentID = MKT_SLB_VALUE) Then
                            sbSetOrderSB.Append(appendBlankSpaces(ContractInfo.SCFiller1, 20)) 'GSIN    >> Generic Instrument
                        Else
                            sbSetOrderSB.Append(appendBlankSpaces(oSelectedItem.SubItems(3).Text.Trim(), 20)) 'GSIN    >> Generic Instrument
                        End If
                        sbSetOrderSB.Append(m_sCommodityCtci)
                        ' The long expiry and the converted strike (or "-1") fill the 10-wide and
                        ' 20-wide slots that the equity branch leaves empty.
                        sbSetOrderSB.Append(appendBlankSpaces(CStr(lnExpiryDateL), 10))
                        sbSetOrderSB.Append(appendBlankSpaces(lsActualStrikePrice, 20)) 'PARV    >> Par Value
                        sbSetOrderSB.Append(appendBlankSpaces(lsOptionType, 10)) 'OPTT    >> Option Type 
                        sbSetOrderSB.Append(m_sOptionType)
                        ' ITP rows put cIOC in the segment indicator instead of the instrument id;
                        ' the instrument-based segment id follows in both cases.
                        If (nInstrumentID = MKT_ITP_VALUE) Then 'SEGI    >> Segment Indicator
                            sbSetOrderSB.Append(cIOC)
                        Else
                            sbSetOrderSB.Append(nInstrumentID)
                        End If
                        sbSetOrderSB.Append(nSegmentIDBasedOnInstrument)
                        sbSetOrderSB.Append(m_sPriceScaleIndicator) 'PRIC    >> Price Scale Indicator
                        sbSetOrderSB.Append(strSecID)
                        sbSetOrderSB.Append(strSecID)
                        ' The product code is written a second time, after the exchange fields,
                        ' and is followed by m_sContractValue.
                        sbSetOrderSB.Append(appendBlankSpaces(CStr(Me.ContractInfo.Id), 10)) 'PRCD    >> Product Code 
                        sbSetOrderSB.Append(m_sContractValue)
                        sbSetOrderSB.Append(m_sExpiryDateType)
                        sbSetOrderSB.Append(m_sStrikePriceType)
                        sbSetOrderSB.Append(cDlmt)
                        sbSetOrderSB.Append(cEmptyDlmt)
                        sbSetOrderSB.Append(cEmptyDlmt)
                        sbSetOrderSB.Append(cDlmt)
                        sbSetOrderSB.Append(ORDI) 'ORDI > Order Data
                        sbSetOrderSB.Append(cERDeclOffsetFieldValue)

                        ' This is the same sub-user lookup as in the equity branch: the position
                        ' in SubUserBackOfficeIds selects the SubUserIds entry, and a missing,
                        ' empty or unmatched list writes cEmptyDlmt.
                        Dim lsBackOfficeId As String = oSelectedItem.SubItems(16).Text
                        Dim strBroker() As String
                        Dim nTmpCnt As Integer = -1
                        Dim sub_user_id As String
                        If Not UtilityLoginDetails.SubUserBackOfficeIds Is Nothing Then
                            strBroker = UtilityLoginDetails.SubUserBackOfficeIds
                            If strBroker.Length > 0 Then
                                nTmpCnt = Array.IndexOf(strBroker, lsBackOfficeId)
                                sub_user_id = cEMPTY
                                If nTmpCnt <> -1 Then
                                    sub_user_id = UtilityLoginDetails.SubUserIds(nTmpCnt)
                                    sbSetOrderSB.Append(sub_user_id & cDlmt) 'TUID    >> TradingUserID
                                Else
                                    sbSetOrderSB.Append(cEmptyDlmt)
                                End If
                            Else
                                sbSetOrderSB.Append(cEmptyDlmt)
                            End If
                        Else
                            sbSetOrderSB.Append(cEmptyDlmt)
                        End If

                        ' Unlike the equity branch, the disclosed quantity is sent for every
                        ' exchange here; only PTST_PRODUCT or MTF_PRODUCT in column 15 blanks it.
                        Dim lsDisclosedQuantity As String = oSelectedItem.SubItems(18).Text
                        If ((oSelectedItem.SubItems(15).Text.Trim() = PTST_PRODUCT) OrElse (oSelectedItem.SubItems(15).Text.Trim() = MTF_PRODUCT)) Then
                            sbSetOrderSB.Append(cDlmt)
                        Else
                            sbSetOrderSB.Append(lsDisclosedQuantity & cDlmt) 'DISQ    >> Order Data Disclosed Qty
                        End If
                        sbSetOrderSB.Append(cValidityFlag) 'VALI    >> Validity Flag
                        sbSetOrderSB.Append(cEmptyDlmt)
                        Dim lsOrderTypeDerivative As String = oSelectedItem.SubItems(19).Text.Trim()
                        ' The raw column 19 text is written here, not the id that
                        ' GetOrderTypeIdContract gives in the equity branch.
                        sbSetOrderSB.Append(lsOrderTypeDerivative & cDlmt) 'ORTP    >> Order Type
                        Dim lsAction As String = oSelectedItem.SubItems(2).Text.Trim()
                        If (lsAction.ToUpper() = cBuy) Then
                            sbSetOrderSB.Append(BUY_VALUE & cDlmt)   'BSOI    >> Buy Sell Order Indicator
                        Else
                            sbSetOrderSB.Append(SELL_VALUE & cDlmt)   'BSOI    >> Buy Sell Order Indicator
                        End If
                        sbSetOrderSB.Append(oSelectedItem.SubItems(9).Text.Trim() & cDlmt)   'QUAN    >> Quantity
                        sbSetOrderSB.Append(oSelectedItem.SubItems(9).Text.Trim() & cDlmt)   'QUAN    >> Quantity
                        sbSetOrderSB.Append(oSelectedItem.SubItems(12).Text.Trim() & LPSH)
                        sbSetOrderSB.Append(SPLM)
                        sbSetOrderSB.Append(oSelectedItem.SubItems(10).Text.Trim() & cDlmt)
                        Dim lsProtectionPerDSQ As String = oSelectedItem.SubItems(11).Text.Trim()
                        If (lsProtectionPerDSQ.Length = 0) Then
                            sbSetOrderSB.Append(cEmptyDlmt)
                        Else
                            sbSetOrderSB.Append(lsProtectionPerDSQ & cDlmt)
                        End If
                        sbSetOrderSB.Append(cEmptyDlmt)
                        sbSetOrderSB.Append(cERDeclOffsetFieldValue)
                        sbSetOrderSB.Append(cEmptyDlmt)
                        sbSetOrderSB.Append(SPLM)
                        ' Column 15 equal to cMKT or cSell, compared untrimmed, writes the column
                        ' 16 back-office id with a delimiter; anything else writes cUnT.
                        If (oSelectedItem.SubItems(15).Text = cMKT OrElse oSelectedItem.SubItems(15).Text = cSell) Then
                            sbSetOrderSB.Append(oSelectedItem.SubItems(16).Text.Trim() & cDlmt)
                        Else
                            sbSetOrderSB.Append(cUnT)
                        End If
                        sbSetOrderSB.Append(cEmptyDlmt)

                        'in case we have not entered any protection percnetage while placing the order, we check for security level default protection
                        If (nExchangeSegmentID = EX_ZALVITRO_VALUE AndAlso (nInstrumentID = MKT_DERIVATIVE_VALUE OrElse nInstrumentID = MKT_CURRENCY_VALUE) AndAlso lsOrderType = ORDER_TYPE_MKT_VALUE) Then
                            If (ContractInfo.IsDefaultOrdSettings AndAlso IsNumeric(ContractInfo.defaultProtPer) AndAlso CDbl(ContractInfo.defaultProtPer) > 0) Then
                                sbSetOrderSB.Append(CDbl(ContractInfo.defaultProtPer) * 100000000)
                            ElseIf (DefaultProtectionPercentage > 0) Then
                                sbSetOrderSB.Append(DefaultProtectionPercentage * 100000000)
                            Else
                                sbSetOrderSB.Append(cEMPTY)
                            End If
                        Else
                            sbSetOrderSB.Append(cEMPTY)
                        End If
                        sbSetOrderSB.Append(SLKID)
                        sbSetOrderSB.Append(TradingAccount)

                        '' Trading Account id
                        Dim lsTradingAccountType As String = cEMPTY
                        ' Column 21 supplies the trading account field, except for MCX and NCDEX,
                        ' where it is read as a time.
                        lsTradingAccountType = oSelectedItem.SubItems(21).Text.Trim()
                        ' For MCX and NCDEX, the field is the number of seconds from that
                        ' exchange's spot time to the column 21 time: a spot of "10:00:00" and a
                        ' column of "10:01:30" give 90. cMKT in column 21 gives 1 and an empty
                        ' column gives 0. Retention cMKT overrides both with -1. Text that CDate
                        ' cannot parse throws and ends the call through the catch block.
                        If ((lsExchange = EX_MCX) OrElse (lsExchange = EX_NCDEX)) Then
                            Dim lnTmpTime As Long = 0
                            Dim lnspotTime As String = SpotTimeNCDEX
                            If (lsExchange = EX_MCX) Then
                                lnspotTime = SpotTimeMCX
                            ElseIf (lsExchange = EX_NCDEX) Then
                                lnspotTime = SpotTimeNCDEX
                            End If
                            Dim lTmpDate As Date = Nothing
                            If (oSelectedItem.SubItems(21).Text.Trim() <> cEMPTY) Then
                                If (oSelectedItem.SubItems(21).Text.Trim() = cMKT) Then
                                    lnTmpTime = 1
                                Else
                                    lnTmpTime = DateDiff(DateInterval.Second, CDate(lnspotTime), CDate(lsTradingAccountType))
                                End If
                            End If

                            If (lsRetentionType = cMKT) Then
                                lnTmpTime = -1
                            End If

                            sbSetOrderSB.Append(lnTmpTime & cDlmt)
                        Else
                            sbSetOrderSB.Append(lsTradingAccountType & cDlmt) 'TAIN    >> Trading AcCount Identifier
                        End If

                        sbSetOrderSB.Append(cEmptyDlmt)

                        ' Column 15 is written trimmed but otherwise unchanged.
                        sbSetOrderSB.Append(oSelectedItem.SubItems(15).Text.Trim() & cDlmt)

                        ' ZALVITRO SLB rows write a bare delimiter where every other row writes
                        ' cEmptyDlmt.
                        If ((nExchangeSegmentID = EX_ZALVITRO_VALUE) AndAlso (nInstrumentID = MKT_SLB_VALUE)) Then
                            sbSetOrderSB.Append(cDlmt)
                        Else
                            sbSetOrderSB.Append(cEmptyDlmt)
                        End If

                        ' FII/Institution/Retail 
                        Dim lsExchBSxxDXB As String = oSelectedItem.SubItems(17).Text
                        If (nExchangeSegmentID = EX_ZALVITRO_VALUE) Then
                            If lsExchBSxxDXB = INSTITUTION Then
                                sbSetOrderSB.Append(IDX)
                            ElseIf lsExchBSxxDXB = SPLCLI Then
                                sbSetOrderSB.Append(NCX)
                            Else
                                sbSetOrderSB.Append(cxxx)
                            End If
                        Else
                            sbSetOrderSB.Append(cDlmt)
                        End If

                        sbSetOrderSB.Append(cServiceMode) 'SMDE    >> Service Mode
                        sbSetOrderSB.Append(AdminUsrId.Trim & cDlmt)

                        'Client account id
                        Dim lsClientAccountID As String = oSelectedItem.SubItems(23).Text.Trim()
                        sbSetOrderSB.Append(lsClientAccountID & cClientAccountType)
                        ' ZALVITRO writes SNA_SLB for SLB rows and SNA for all other ZALVITRO rows. Other
                        ' exchanges write the entering user id.
                        If (nExchangeSegmentID = EX_ZALVITRO_VALUE) Then
                            If nInstrumentID <> MKT_SLB_VALUE Then
                                sbSetOrderSB.Append(SNA)
                            Else
                                sbSetOrderSB.Append(SNA_SLB)
                            End If
                        Else
                            Dim EnteringBy As String = CStr(UtilityLoginDetails.UserId)
                            sbSetOrderSB.Append(LPSH & EnteringBy & cEntByDlmt)
                        End If

                        ' This slot holds the login user id, where the equity branch writes
                        ' m_nSessionMaxScripID. Date.Now is converted with the current culture's
                        ' date format.
                        sbSetOrderSB.Append(UtilityLoginDetails.UserId & cDlmt & Date.Now & cRejectTimeStamp)

                        ' The raw order type text is written again, ahead of the auction flag.
                        sbSetOrderSB.Append(lsOrderTypeDerivative & cDlmt)
                        sbSetOrderSB.Append(cDlmt)
                        Dim lstrlsAuctionFlagDerivative As String = oSelectedItem.SubItems(20).Text.Trim()
                        If lstrlsAuctionFlagDerivative = cYes Then
                            sbSetOrderSB.Append(AXI1)
                        Else
                            sbSetOrderSB.Append(AXI2)
                        End If

                        sbSetOrderSB.Append(cDlmt)
                        sbSetOrderSB.Append(cDlmt)

                        lsIOC = oSelectedItem.SubItems(13).Text.Trim()
                        ' The IOC flag is 1 only when column 13 equals cMKT, and 0 otherwise.
                        ' After AXI1, the column 13 text itself is written, replaced by
                        ' RETENTION_GTC when the retention column equals cMKT.
                        Dim lnIOCFlag As Integer = 0
                        If lsIOC = cMKT Then
                            lnIOCFlag = 1
                        End If
                        sbSetOrderSB.Append(lnIOCFlag & cDlmt)
                        sbSetOrderSB.Append(cDlmt)
                        sbSetOrderSB.Append(AXI1)
                        If lsRetentionType = cMKT Then
                            lsIOC = RETENTION_GTC
                        End If
                        sbSetOrderSB.Append(lsIOC & cDlmt)
                        sbSetOrderSB.Append(cEmptyDlmt)
                        sbSetOrderSB.Append(UtilityLoginDetails.LoginKeyValue) 'LKEY    >> Login Key 
                    End If
                End If
                ' Every ticked row that passed the skips is counted here, including rows whose
                ' lookup found nothing.
                nTotalSubOrder = nTotalSubOrder + 1
                ' The closing cGenToken is appended when the last index of the window is
                ' reached on a ticked row.
                If lnOrderIndex = (ItemCount + DefBulkOrdCount) Then
                    sbSetOrderSB.Append(cGenToken) ' Token used to define the end of overall Trade Instruction   
                    Return sbSetOrderSB.ToString()
                End If
            Next

            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            ' Any exception in the loop, such as a failed CDec, CDate or CDbl conversion or a
            ' missing subitem column, shows this message and returns an empty string; the partial
            ' text is lost.
            MessageBox.Show(MessageConstants.DOMAIN_ERROR & ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return String.Empty
        Finally
            ' This runs on every exit path, including the returns inside the loop and the one in
            ' the catch block.
            Cursor = Cursors.Default
        End Try
        ' This is reached when the loop ends without returning, for example when the window's last
        ' row is unticked or skipped. The text built for earlier rows is returned with the closing token.
        If sbSetOrderSB.Length > 0 Then
            sbSetOrderSB.Append(cGenToken) ' Token used to define the end of overall Trade Instruction
        End If
        ' When no ticked row falls in the window, the builder is still empty, so an empty string
        ' is returned with no token.
        Return sbSetOrderSB.ToString()
    End Function

    ''' <summary>
    '''   Checks or unchecks all orders in the list.
    ''' </summary>
    ''' <param name="lbSelectAll">TRUE - check all orders, FALSE - uncheck all orders</param>
    Public Function SelectAllOrders(ByVal lbSelectAll As Boolean) As Boolean
        ' Only rows whose Checked state differs from lbSelectAll are toggled, which brings every
        ' row to the requested state without flipping rows that are already there. An empty list
        ' skips the loop.
        Dim lnNoItems As Integer
        lnNoItems = Items.Count
        For num As Integer = 0 To lnNoItems - 1
            Dim lvItem As ListViewItem
            lvItem = Items(num)

            If (lbSelectAll = True) Then
                If (lvItem.Checked = True) Then
                    Continue For
                ElseIf (lvItem.Checked = False) Then
                    Dim Obj As Object
                    ' The row's model object is passed to ToggleCheckObject from the base list
                    ' view; num is always at least 0 inside this loop.
                    If num > -1 Then Obj = GetModelObject(num)
                    ToggleCheckObject(Obj)
                End If
            Else
                If (lvItem.Checked = False) Then
                    Continue For
                ElseIf (lvItem.Checked = True) Then
                    Dim Obj As Object
                    If num > -1 Then Obj = GetModelObject(num)
                    ToggleCheckObject(Obj)
                End If
            End If
        Next
        ' Always returns True, whatever the number of rows that were changed.
        Return True
    End Function

#End Region

End Class

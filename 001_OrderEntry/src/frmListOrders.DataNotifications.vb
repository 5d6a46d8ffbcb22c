' Keeps an in-memory index of order records for the order-list form and rebuilds the grid text
' from it. mfnUpdateHash works in two ways: it either files a raw data string into mhshListeners
' or merges an order notification into blocks already filed there. mhshListeners holds a header
' string under mStrCurrentKey, and under each symbol/exchange/market key it holds a nested
' Hashtable of block lists. mOnDataNotifications reads the same table, filters blocks by code and
' branch, joins them behind a rewritten header and passes the result to RefreshForm. Both readers
' take their field names from the stored header, so a data call must come before either can use
' it. CheckOwnPermission clears the summary labels and the Shared totals, then re-evaluates every
' grid row.
Imports InheritedList
Imports MKT_RES = Constants.MarketResource
Imports Constants
Imports RecordSplitter
Imports HTTPRequestHelper
Imports System.Runtime.InteropServices
Imports Infrastructure
Imports TWSCommon

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm






    ''' <summary>
    ''' Shared by every instance of the form. It maps field constants such as TRADED_QTY_FIELD and
    ''' ORDER_QTY_FIELD to positions in a notification record, and the notification branch reads its
    ''' quantities through it. A missing key gives Nothing, which CInt turns into position 0.
    ''' </summary>
    Private Shared mHshIndices As Hashtable
    ''' <summary>
    ''' Shared buy, sell and value totals. In this class they are only reset to zero, by
    ''' CheckOwnPermission, and because they are Shared that reset reaches every open instance.
    ''' </summary>
    Private Shared mLongBuyQty As Long
    Private Shared mLongSellQty As Long
    Private Shared mDecValue As Decimal
    ''' <summary>
    ''' Key under which mhshListeners holds the header string, which is the first five
    ''' separator-terminated segments of a data string. Every other key in that table holds a nested
    ''' Hashtable, which is why the full scan in mOnDataNotifications skips this one.
    ''' </summary>
    Private mStrCurrentKey As String

#Region " Function Definitions "

    ''' <summary>
    '''  this function upadte Tate in table
    ''' </summary>
    Private Function mfnUpdateHash(ByVal pStrData As String, Optional ByVal pFlgRemove As Boolean = False, Optional ByVal pObjRecordHelper As RecordHelper = Nothing, Optional ByVal pStrCode As String = "") As Boolean
        ' With pStrData it stores the header and files the data's last block. With pStrData
        ' Nothing and pObjRecordHelper set, it merges a notification into blocks already filed.
        ' True is returned whenever the user-type gate passes, even after a caught exception, so
        ' True means the update was attempted, not that it succeeded.
        Try
            ' Administrators, and white-label sessions outside the sub-broker panel, keep no
            ' index: nothing is stored and False is returned. CheckOwnPermission uses the same
            ' gate.
            If (TWSBean.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (IsWhiteLabelEnable AndAlso Not IsSubBrokerPanel)) Then Return False


            Dim nObjSuperKey As String = BlankString
            Dim nObjKey As String = BlankString
            If pStrData IsNot Nothing Then
                Logger.WriteLog(ResStockConstants.ON_DATA_STARTED & pStrData)
                Dim strMain As String = BlankString
                Dim nIntItemPos As Integer = 0
                Dim strData As String = pStrData
                Dim strActual As String = pStrData
                Dim strBuyDiscQty As String = BlankString
                Dim other As String = BlankString
                Dim objIndex As Integer = strData.IndexOf(FieldSeparator1)
                'TWSCR:104:TWSPR:001:TWSCD:001:TWSCS:001:TWSCI:0@TWSAI:1@TWSOT:0@TWSOT:0@TWSOT:0^NSE#SIEMENS@NSEOrderNo-BuySellFlag-BS1
                strMain = strData.Substring(0, strData.IndexOf(FieldSeparator1, 0) + 1)
                ' strMain collects the first five segments, each with its trailing
                ' FieldSeparator1. With S as the separator, 'aSbScSdSeSf' gives strMain
                ' 'aSbScSdSeS' and other 'bS'. With fewer than five separators IndexOf returns -1,
                ' Substring gets a negative length and throws, and the Catch ends the call.
                objIndex = strMain.Length
                strMain += strData.Substring(objIndex, strData.IndexOf(FieldSeparator1, objIndex) - objIndex + 1)
                ' The second segment holds the field names that describe the value block at the
                ' end of the data. It keeps its separator so it can be put in front of that block
                ' when the block is read by name.
                other = strData.Substring(objIndex, strData.IndexOf(FieldSeparator1, objIndex) - objIndex + 1)
                objIndex = strMain.Length
                strMain += strData.Substring(objIndex, strData.IndexOf(FieldSeparator1, objIndex) - objIndex + 1)
                objIndex = strMain.Length
                strMain += strData.Substring(objIndex, strData.IndexOf(FieldSeparator1, objIndex) - objIndex + 1)
                objIndex = strMain.Length
                strMain += strData.Substring(objIndex, strData.IndexOf(FieldSeparator1, objIndex) - objIndex + 1)
                ' The header is stored or replaced on every data call. The notification branch and
                ' mOnDataNotifications both take their field names from it.
                If mhshListeners.ContainsKey(mStrCurrentKey) = False Then mhshListeners.Add(mStrCurrentKey, strMain) Else mhshListeners.Item(mStrCurrentKey) = strMain

                nIntItemPos = strMain.Length

                '******************************* Discolsed Quantity Start *****************************
                Dim aStrBuySellIndicator As String = BlankString
                ' The text after the last FieldSeparator1 is the order's value block, and only
                ' this part is filed in the index.
                Dim aIntLastFieldSeparator As Integer = strActual.LastIndexOf(FieldSeparator1)
                Dim aStrRemaingBlock As String
                aStrRemaingBlock = strActual.Substring(aIntLastFieldSeparator + 1, strActual.Length - (aIntLastFieldSeparator + 1))
                Dim aStrNewActual As String = other & aStrRemaingBlock
                ' Putting the names from other in front of the block lets RecordHelper read values
                ' by field name. This only works if names and values line up position by position.
                Dim nObjDataRecordHelper As New RecordHelper(aStrNewActual)
                Dim nStrRecordType As String = nObjDataRecordHelper.getFieldByName(1, MultiLegReferenceFields.BoardLotQty, 0)
                Dim mStrmtchID As String = nObjDataRecordHelper.getFieldByName(1, MultiLegReferenceFields.OrderType, 0)
                ' Inner key: the BoardLotQty and OrderType values joined by FieldSeparator2. The
                ' notification branch builds the same shape from fields 32 (or 61) and 27, so the
                ' two must agree for a notification to reach this block.
                Dim strDisclosedkey As String = nStrRecordType.Trim() & FieldSeparator2 & mStrmtchID.Trim
                Dim nStrAO As String = nObjDataRecordHelper.getFieldByName(1, MultiLegReferenceFields.Q_FIELD1, 0)
                Dim mStrSymbolCode As String = nObjDataRecordHelper.getFieldByName(1, MultiLegReferenceFields.SYMBOL_CODE, 0)
                Dim mStrMarket As String = nObjDataRecordHelper.getFieldByName(1, MKT_RES.MARKET_ID, 0)
                Dim mStrExchange As String = nObjDataRecordHelper.getFieldByName(1, MKT_RES.EXCHANGE_ID, 0)
                Dim mStrQuantity As String = nObjDataRecordHelper.getFieldByName(1, MultiLegReferenceFields.QUANTITY, 0)
                ' Outer key: the symbol code plus the exchange and market ids from
                ' oExchangeMaster, joined by FieldSeparator2. mOnDataNotifications builds this
                ' shape from its three status parameters when it asks for a single entry.
                Dim mStrKey1 As String = mStrSymbolCode & FieldSeparator2 & oExchangeMaster.GetExchangeId(mStrExchange) & FieldSeparator2 & oExchangeMaster.GetMarketId(mStrMarket)

                ' Only equity records get a buy/sell flag: T1SettlementType 0 gives BS1 and 1
                ' gives BS2. Any other value, an exchange other than ZALVITRO or NSE, or no script
                ' leaves the flag blank, and the value already in the record is kept.
                If mStrMarket = General.MKT_EQUITY Then
                    ' CInt and CLng throw on a non-numeric symbol code or id. The Catch then logs
                    ' the error and nothing from this call is filed.
                    Dim objScript As Utilities.IScript = oScripMaster.GetScript(CInt(oExchangeMaster.GetExchangeId(mStrExchange)), CLng(mStrSymbolCode), CInt(oExchangeMaster.GetMarketId(mStrMarket)))
                    If objScript IsNot Nothing Then
                        If mStrExchange = General.EX_ZALVITRO Then
                            If CType(objScript, Utilities.ZALVITROSecurity).T1SettlementType = 0 Then
                                aStrBuySellIndicator = General.BS1
                            ElseIf CType(objScript, Utilities.ZALVITROSecurity).T1SettlementType = 1 Then
                                aStrBuySellIndicator = General.BS2
                            End If
                        ElseIf mStrExchange = General.EX_NSE Then
                            If CType(objScript, Utilities.NSESecurity).T1SettlementType = 0 Then
                                aStrBuySellIndicator = General.BS1
                            ElseIf CType(objScript, Utilities.NSESecurity).T1SettlementType = 1 Then
                                aStrBuySellIndicator = General.BS2
                            End If
                        End If
                    End If
                End If


                ' Both arrays are split on '|', so position k among the names in other addresses
                ' position k among the values in the last block.
                Dim aArrOther As String() = other.Split("|"c)
                Dim aArrActuals As String() = aStrRemaingBlock.Split("|"c)
                Dim aStrTempOtherField As String = BlankString
                Dim aintAOPos As Integer = -1
                Dim mIntCount As Integer = 0

                ' Finds where Q_FIELD2 sits among the names, or leaves -1. The loop stops at the
                ' first non-matching name after a match, so in a run of adjacent Q_FIELD2 names
                ' the last one wins.
                For mIntCount = 0 To aArrOther.Count() - 1
                    aStrTempOtherField = aArrOther(mIntCount)
                    aStrTempOtherField.Trim()
                    If aStrTempOtherField = MultiLegReferenceFields.Q_FIELD2 Then
                        aintAOPos = mIntCount
                    Else
                        If aintAOPos > -1 Then
                            Exit For
                        End If
                    End If
                Next

                ' The indicator overwrites the value at the Q_FIELD2 position only when both the
                ' indicator and that position exist. Otherwise the block keeps its own value.
                If aStrBuySellIndicator <> BlankString Then
                    If aintAOPos <> -1 Then
                        aArrActuals(aintAOPos) = aStrBuySellIndicator
                    End If
                End If

                ' Rejoined with ValueSeparator. From here on, the block that gets stored is this
                ' rewritten copy.
                Dim aStrActualRemain As String = Join(aArrActuals, ValueSeparator)
                aStrRemaingBlock = aStrActualRemain

                ' First block for a new outer key with a non-blank BoardLotQty value. A fresh
                ' nested table holding a one-item list is created, and nothing else is checked.
                If nStrRecordType.Trim <> BlankString AndAlso mStrKey1.Trim <> BlankString AndAlso mhshListeners.ContainsKey(mStrKey1) = False Then

                    Dim aHshTempHash As Hashtable = New Hashtable()
                    Dim mLtsOrderCodes As List(Of String) = New List(Of String)
                    mLtsOrderCodes.Add(aStrRemaingBlock)
                    aHshTempHash.Add(strDisclosedkey, mLtsOrderCodes)

                    mhshListeners.Add(mStrKey1, aHshTempHash)

                Else

                    ' Outer key already present, or blank record type or key. The nested table and
                    ' the list under the inner key are reused, or created when absent.
                    Dim aHshTempHash As Hashtable
                    aHshTempHash = CType(mhshListeners.Item(mStrKey1), Hashtable)
                    If aHshTempHash Is Nothing Then
                        aHshTempHash = New Hashtable()
                        mhshListeners.Add(mStrKey1, aHshTempHash)
                    End If
                    Dim mLtsOrderCodes As List(Of String)

                    If aHshTempHash.ContainsKey(strDisclosedkey) Then
                        mLtsOrderCodes = CType(aHshTempHash.Item(strDisclosedkey), List(Of String))
                    Else
                        mLtsOrderCodes = New List(Of String)
                        aHshTempHash.Add(strDisclosedkey, mLtsOrderCodes)

                    End If


                    Dim aNoFunctionalFlag As Boolean = False
                    ' Only the first non-Nothing entry in the list is handled, then the loop
                    ' exits. Without pFlgRemove, that entry is replaced by the new block. With
                    ' pFlgRemove, it is removed, and the new block goes back only if the quantity
                    ' is above zero and pStrCode is not ORDER_CANCELLATION_CONFIRMATION.
                    For j As Integer = 0 To mLtsOrderCodes.Count - 1
                        If mLtsOrderCodes.Item(j) IsNot Nothing Then
                            If pFlgRemove Then 'remove requested
                                mLtsOrderCodes.RemoveAt(j)

                                ' If the removal emptied the list, the inner key is dropped. A
                                ' blank pStrCode counts as a non-cancellation code here. With a
                                ' positive quantity, a new list holding the block is added under
                                ' the same key; for example, quantity 50 with a blank code leaves
                                ' one entry, the new block.
                                If mLtsOrderCodes.Count = 0 Then
                                    aHshTempHash.Remove(strDisclosedkey)
                                    If pStrCode.Trim = BlankString OrElse (IsNumeric(pStrCode) AndAlso CDbl(pStrCode) <> StockConstants.ORDER_CANCELLATION_CONFIRMATION) Then
                                        If CDbl(mStrQuantity) > 0 Then

                                            mLtsOrderCodes = New List(Of String)
                                            aHshTempHash.Add(strDisclosedkey, mLtsOrderCodes)
                                            mLtsOrderCodes.Add(aStrRemaingBlock)

                                        End If
                                    End If

                                Else
                                    ' Other entries remain in the list, so the new block is
                                    ' appended rather than put in place.
                                    If CDbl(pStrCode) <> StockConstants.ORDER_CANCELLATION_CONFIRMATION Then
                                        If CDbl(mStrQuantity) > 0 Then
                                            mLtsOrderCodes.Add(aStrRemaingBlock)
                                        End If

                                    End If

                                End If

                            Else
                                ' Plain update: the first live entry takes the new block in place.
                                mLtsOrderCodes.Item(j) = aStrRemaingBlock
                            End If
                            aNoFunctionalFlag = True
                            Exit For
                        Else
                            aNoFunctionalFlag = False
                        End If
                    Next

                    ' Reached when the list is empty or holds only Nothing entries, including a
                    ' newly created list. The block is appended here even when pFlgRemove was set.
                    If Not mLtsOrderCodes Is Nothing AndAlso aNoFunctionalFlag = False Then
                        mLtsOrderCodes.Add(aStrRemaingBlock)

                    End If

                End If

            Else
                ' Notification mode: merges indicator, traded quantity, order quantity and price
                ' from pObjRecordHelper into the blocks filed under its keys. A notification with
                ' no matching block changes nothing.
                If Not pObjRecordHelper Is Nothing Then
                    Logger.WriteLog(ResStockConstants.ON_DATA_NOTIFICATION_START & pObjRecordHelper.GetActualData())

                    ' Exchange, market and symbol come from fixed positions 3, 4 and 5. The market
                    ' is used as it comes, while the data branch maps it through GetMarketId, so
                    ' the outer key matches only when field 4 already holds that id.
                    Dim mStrExchange As String = pObjRecordHelper.getField(0, 3)
                    Dim mStrMarket As String = BlankString
                    Dim aStrBuySellIndiactor As String = BlankString
                    Dim aStrActual As String = pObjRecordHelper.GetActualData()

                    Dim nObjDataRecordHelper As New RecordHelper(aStrActual)
                    mStrMarket = nObjDataRecordHelper.getField(0, 4).Trim()
                    Dim mStrSymbolCode As String = pObjRecordHelper.getField(0, 5)
                    Dim mStrKey1 As String = mStrSymbolCode & FieldSeparator2 & oExchangeMaster.GetExchangeId(mStrExchange) & FieldSeparator2 & mStrMarket
                    Dim aStrDisclosedQty As String
                    Dim aStrAO As String
                    Dim aStrKey As String
                    Dim aLtsOrderCodes As List(Of String)
                    Dim aHshTempHash As Hashtable
                    Dim aStrTempStatus As String
                    Dim aStrOldStatusCode As String
                    Dim aStrNewStatusCode As String
                    Dim aTempStatusIndex As Integer

                    ' Same indicator rule as the data branch, compared against MKT_EQUITY_VALUE
                    ' because field 4 carries the market id.
                    If mStrMarket = General.MKT_EQUITY_VALUE Then
                        Dim aObjScript As Utilities.IScript = oScripMaster.GetScript(CInt(oExchangeMaster.GetExchangeId(mStrExchange)), CLng(mStrSymbolCode), CInt(mStrMarket))
                        If aObjScript IsNot Nothing Then
                            If mStrExchange = General.EX_ZALVITRO Then
                                If CType(aObjScript, Utilities.ZALVITROSecurity).T1SettlementType = 0 Then
                                    aStrBuySellIndiactor = General.BS1
                                ElseIf CType(aObjScript, Utilities.ZALVITROSecurity).T1SettlementType = 1 Then
                                    aStrBuySellIndiactor = General.BS2
                                End If
                            ElseIf mStrExchange = General.EX_NSE Then
                                If CType(aObjScript, Utilities.NSESecurity).T1SettlementType = 0 Then
                                    aStrBuySellIndiactor = General.BS1
                                ElseIf CType(aObjScript, Utilities.NSESecurity).T1SettlementType = 1 Then
                                    aStrBuySellIndiactor = General.BS2
                                End If
                            End If
                        End If
                    End If


                    ' Field 27 is cut after its first FieldSeparator2. Without one, IndexOf
                    ' returns -1, the start becomes 0 and the whole field is kept. For example,
                    ' 'A' + FieldSeparator2 + 'B' gives 'B'.
                    aStrDisclosedQty = pObjRecordHelper.getField(0, 27)
                    aStrDisclosedQty = aStrDisclosedQty.Substring(aStrDisclosedQty.IndexOf(FieldSeparator2) + 1, aStrDisclosedQty.Length - (aStrDisclosedQty.IndexOf(FieldSeparator2) + 1))
                    aStrAO = pObjRecordHelper.getField(0, 32)

                    ' While the order status is pending confirmation or pending cancel, field 32
                    ' holds that status, so the key uses field 61 instead. The comparison is made
                    ' on the upper-cased value.
                    If aStrAO.ToUpper() = MultiLegStatusResource.OST_PEN_CNF Or aStrAO.ToUpper() = NewOrderRes.OSTT_PEN_CANCEL Then
                        aStrAO = pObjRecordHelper.getField(0, 61)
                    End If


                    ' Inner key: the field 32 (or 61) value and the disclosed quantity, joined by
                    ' FieldSeparator2. It has the same shape as strDisclosedkey in the data
                    ' branch.
                    aStrKey = aStrAO.Trim & FieldSeparator2 & aStrDisclosedQty.Trim
                    aHshTempHash = CType(mhshListeners.Item(mStrKey1), Hashtable)
                    aStrTempStatus = CStr(mhshListeners.Item(mStrCurrentKey))
                    aStrOldStatusCode = BlankString
                    aStrNewStatusCode = BlankString
                    aTempStatusIndex = -1

                    ' aStrNewStatusCode becomes the second segment of the stored header, with its
                    ' trailing separator, which is the same name segment the data branch kept in
                    ' other. With no header stored it stays blank, and every column position below
                    ' stays -1.
                    If Not aStrTempStatus Is Nothing Then

                        aTempStatusIndex = aStrTempStatus.IndexOf(FieldSeparator1)
                        aStrOldStatusCode = aStrTempStatus.Substring(0, aStrTempStatus.IndexOf(FieldSeparator1, 0) + 1)
                        aTempStatusIndex = aStrOldStatusCode.Length
                        aStrNewStatusCode = aStrTempStatus.Substring(aTempStatusIndex, aStrTempStatus.IndexOf(FieldSeparator1, aTempStatusIndex) - aTempStatusIndex + 1)
                    End If
                    ' aHshTempHash is Nothing when no block was ever filed for this symbol,
                    ' exchange and market, and then the whole merge is skipped.
                    If Not aHshTempHash Is Nothing AndAlso aHshTempHash.ContainsKey(aStrKey) Then
                        aLtsOrderCodes = CType(aHshTempHash.Item(aStrKey), List(Of String))
                        For dataObj As Integer = 0 To aLtsOrderCodes.Count - 1
                            Dim aTmpStrNewRemData As String = aLtsOrderCodes.Item(dataObj)
                            Dim aTmpChar As String = aStrNewStatusCode & aTmpStrNewRemData
                            ' The header names go in front of the stored block so it can be read
                            ' by field name, as in the data branch.
                            Dim aTmpObjLogRecordHelper As New RecordHelper(aTmpChar)
                            Dim nStrPriceOldQty As String = aTmpObjLogRecordHelper.getFieldByName(1, MultiLegReferenceFields.QUANTITY, 0)
                            ' The traded and order quantities are read from the notification at
                            ' the positions recorded in mHshIndices.
                            Dim nstrTempLeavesQty As String = pObjRecordHelper.getField(0, CInt(mHshIndices.Item(ResStockConstants.TRADED_QTY_FIELD)))
                            Dim nStrNewPriceqty As String = pObjRecordHelper.getField(0, CInt(mHshIndices.Item(ResStockConstants.ORDER_QTY_FIELD)))

                            Dim nStrOldIndicators As String() = aTmpStrNewRemData.Split("|"c)
                            Dim nStrHeaderFields As String() = aStrNewStatusCode.Split("|"c)

                            Dim nIntAOIndex As Integer = -1
                            Dim nIntLTPOldIndex As Integer = -1
                            Dim nIntPriceOldQtyIndex As Integer = -1
                            Dim nIntLeavesQtyIndex As Integer = -1
                            Dim nIntStatus As Integer = -1
                            Dim nIntStrValueOld As Integer = -1
                            Dim nStrTempField As String = BlankString
                            Dim mCount As Integer = 0

                            ' Finds the positions of the columns to update among the header names.
                            ' TOTAL_BUYQTY and TOTAL_SELLQTY match case-insensitively and the rest
                            ' match exactly. LEAVES_QTY and QUANTITY share one slot, and the later
                            ' one wins. The scan stops early on an unrelated name once five
                            ' positions are known, so a TRADED_QTY after that point is missed.
                            For mCount = 0 To nStrHeaderFields.Count() - 1
                                nStrTempField = nStrHeaderFields(mCount)
                                nStrTempField.Trim()
                                If nStrTempField = MultiLegReferenceFields.TRADE_PRICE Then
                                    nIntLTPOldIndex = mCount
                                ElseIf nStrTempField = MultiLegReferenceFields.LEAVES_QTY OrElse nStrTempField = MultiLegReferenceFields.QUANTITY Then
                                    nIntAOIndex = mCount
                                ElseIf nStrTempField.ToUpper() = MultiLegReferenceFields.TOTAL_BUYQTY.ToUpper() Then
                                    nIntPriceOldQtyIndex = mCount
                                ElseIf nStrTempField.ToUpper() = MultiLegReferenceFields.TOTAL_SELLQTY.ToUpper() Then
                                    nIntLeavesQtyIndex = mCount
                                ElseIf nStrTempField = MultiLegReferenceFields.Q_FIELD2 Then
                                    nIntStatus = mCount
                                ElseIf nStrTempField = MultiLegReferenceFields.TRADED_QTY Then
                                    nIntStrValueOld = mCount
                                Else
                                    If (nIntStatus > -1 AndAlso nIntAOIndex > -1 AndAlso nIntLTPOldIndex > -1 AndAlso nIntPriceOldQtyIndex > -1 AndAlso nIntLeavesQtyIndex > -1) Then
                                        Exit For
                                    End If
                                End If
                            Next

                            ' On a stop notification, the TOTAL_BUYQTY column is set to 0 and the
                            ' TOTAL_SELLQTY column to CXL_STATUS.
                            If pObjRecordHelper.getField(0, 1) = StockConstants.ON_STOP_NOTIFICATION Then
                                nStrOldIndicators(nIntPriceOldQtyIndex) = CStr(0)
                                nStrOldIndicators(nIntLeavesQtyIndex) = MultiLegStatusResource.CXL_STATUS
                            End If

                            If aStrBuySellIndiactor <> BlankString Then
                                If nIntStatus <> -1 Then
                                    nStrOldIndicators(nIntStatus) = aStrBuySellIndiactor
                                End If
                            End If

                            ' The traded quantity accumulates: the stored value plus the
                            ' notification's traded quantity, when both are numeric. For example,
                            ' stored 100 and notified 25 give 125. The test is > 0, so a
                            ' TRADED_QTY column at position 0 is never updated.
                            If nIntStrValueOld > 0 Then
                                If IsNumeric(nStrOldIndicators(nIntStrValueOld)) AndAlso IsNumeric(nstrTempLeavesQty) Then
                                    Dim data As Integer = Integer.Parse(nStrOldIndicators(nIntStrValueOld))

                                    Dim obj As Object = Integer.Parse(nstrTempLeavesQty)

                                    nStrOldIndicators(nIntStrValueOld) = (data + obj).ToString

                                End If
                            End If
                            ' A positive order quantity keeps the block. The LEAVES_QTY/QUANTITY
                            ' column takes the new order quantity, the TRADE_PRICE column takes
                            ' field 24 of the notification, and the rejoined block replaces the
                            ' old one in place.
                            If CDbl(nStrNewPriceqty) > 0 Then

                                Dim mstrto As String = aTmpObjLogRecordHelper.GetActualData()

                                If nIntAOIndex >= 0 Then
                                    nStrOldIndicators(nIntAOIndex) = nStrNewPriceqty
                                End If
                                If nIntLTPOldIndex >= 0 Then
                                    nStrOldIndicators(nIntLTPOldIndex) = pObjRecordHelper.getField(0, 24)
                                End If

                                Dim nStrNewData As String = Join(nStrOldIndicators, ValueSeparator)

                                aLtsOrderCodes(dataObj) = nStrNewData
                            Else

                                ' A zero or negative order quantity removes the block. If its list
                                ' empties, the inner key goes, and if the nested table then
                                ' empties, the outer key is removed from mhshListeners too.
                                aLtsOrderCodes.RemoveAt(dataObj)

                                If aLtsOrderCodes.Count = 0 Then
                                    aHshTempHash.Remove(aStrKey)
                                    If aHshTempHash.Count = 0 Then
                                        mhshListeners.Remove(mStrKey1)
                                    End If
                                End If

                            End If
                        Next

                    End If
                End If
            End If
            Logger.WriteLog(ResStockConstants.ON_DATA_DONE)
        Catch ex As Exception
            ' Errors are only logged, message first and then stack trace. The index can be left
            ' partly updated, and True is still returned.
            Logger.WriteLog(ResStockConstants.ON_DATA_ERROR_NOTIFICATION & ex.Message)
            Logger.WriteLog(ResStockConstants.ON_DATA_ERROR_NOTIFICATION & ex.StackTrace)
        End Try

        Return True
    End Function

    'mhshListeners is a hash table made to keep the listerners hashned !!!
    Private Function mOnDataNotifications(ByVal pStrStatusCode As String, ByVal pStrStatusType As String, ByVal pStrNewStatusCode As String, ByVal pStrCode As String, ByVal pStrSymbol As String) As String
        ' Builds the grid text from the index, hands it to RefreshForm, and returns the same
        ' string or blank. Administrators get no refresh. Neither does the selected cmbStatus row
        ' when its value in the first column of mStrStatus is 4 or 5.
        If TWSBean.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (CDbl(mStrStatus(Me.cmbStatus.SelectedIndex, 0)) = 5 OrElse CDbl(mStrStatus(Me.cmbStatus.SelectedIndex, 0)) = 4) Then Return BlankString

        Dim nStrOnData As String = BlankString

        Try
            Logger.WriteLog(ResStockConstants.START_UPDATING_INDICES)

            '------------Local variable------------------ 

            Dim nIntLoopTillCount As Integer = 0
            Dim nstrTemptxt As String = BlankString
            Dim nStrSuperKey As String = BlankString
            Dim nHshSource As Hashtable
            Dim nHshSourceEnum1 As IDictionaryEnumerator
            Dim nHshSourceEnum As IDictionaryEnumerator
            Dim nBoolsameFlag As Boolean = False
            ' Unless all three status parameters compare greater than CXL_STATUS_VALUE, all three
            ' are blanked. That selects the full scan below instead of the single-key lookup.
            If (Not (pStrStatusCode > MultiLegStatusResource.CXL_STATUS_VALUE AndAlso pStrStatusType > MultiLegStatusResource.CXL_STATUS_VALUE AndAlso pStrNewStatusCode > MultiLegStatusResource.CXL_STATUS_VALUE)) Then
                pStrStatusCode = BlankString
                pStrStatusType = BlankString
                pStrNewStatusCode = BlankString

            End If
            ' The stored header supplies the super key (its first segment) and the field names
            ' (its second segment without the separator). With S as FieldSeparator1, 'aSbScS'
            ' gives super key 'aS', remainder 'bScS' and names 'b'. A missing header is only
            ' logged: the names stay blank and no header goes in front of the output.
            Dim nStrGetData As String = CStr(mhshListeners.Item(mStrCurrentKey))
            Dim nIntLastIndexValue As Integer = -1
            Dim NewStrGetData As String = BlankString
            Dim nStrTemp As String = BlankString
            If Not nStrGetData Is Nothing AndAlso nStrGetData.Trim <> BlankString Then

                nIntLastIndexValue = nStrGetData.IndexOf(FieldSeparator1)
                nStrSuperKey = nStrGetData.Substring(0, mhshListeners.Item(mStrCurrentKey).IndexOf(FieldSeparator1, 0) + 1)
                If Not nStrSuperKey Is Nothing AndAlso nStrSuperKey.Trim <> BlankString Then
                    NewStrGetData = nStrGetData.Remove(0, nStrSuperKey.Length)
                    nIntLastIndexValue = NewStrGetData.IndexOf(FieldSeparator1)
                    nStrTemp = NewStrGetData.Substring(0, nIntLastIndexValue)
                End If

            Else
                Logger.WriteLog(ResStockConstants.SUPERKEY_NON_INITIALIZED)

            End If

            ' Full scan over every outer key except mStrCurrentKey, whose value is the header
            ' string and not a nested table.
            If pStrStatusCode = BlankString AndAlso pStrStatusType = BlankString AndAlso pStrNewStatusCode = BlankString Then

                nBoolsameFlag = True
                nHshSourceEnum = mhshListeners.GetEnumerator

                Dim AtmpKey As String
                While nHshSourceEnum.MoveNext
                    AtmpKey = CStr(nHshSourceEnum.Key)
                    If AtmpKey = mStrCurrentKey Then Continue While
                    nHshSource = CType(nHshSourceEnum.Value, Hashtable)
                    nHshSourceEnum1 = nHshSource.GetEnumerator

                    While nHshSourceEnum1.MoveNext
                        Dim nStrFirstKey As String = CStr(nHshSourceEnum1.Key)
                        Dim mnIndex As Integer = nStrFirstKey.IndexOf(FieldSeparator2)
                        ' The part of the inner key before FieldSeparator2 is the BoardLotQty
                        ' value, or field 32/61 for keys built from notifications. A non-blank
                        ' pStrCode keeps only entries whose part matches it, ignoring case.
                        nStrFirstKey = nStrFirstKey.Substring(0, nStrFirstKey.IndexOf(FieldSeparator2, 0))

                        If pStrCode.Trim <> BlankString AndAlso nStrFirstKey.Trim <> BlankString AndAlso pStrCode.ToUpper <> nStrFirstKey.ToUpper Then
                            Continue While

                        End If

                        Dim nLstdata As List(Of String) = CType(nHshSourceEnum1.Value, List(Of String))
                        Dim nIntCounter As Integer

                        If nLstdata.Count > 0 Then

                            For nIntCounter = 0 To nLstdata.Count - 1
                                Dim nStrlstvalue As String = nLstdata(nIntCounter)
                                Dim nStrCompareString As String = nStrTemp & FieldSeparator1 & nStrlstvalue
                                ' Each block is read with the header's field names to get its
                                ' BranchID for the own-orders filter.
                                Dim nObjRecordHelpertemp As RecordHelper = New RecordHelper(nStrCompareString)
                                Dim nSTrBranchId As String = nObjRecordHelpertemp.getFieldByName(1, MultiLegReferenceFields.BranchID, 0)

                                '@@Implementing security
                                If Not IsMultiBranchEnable Then
                                    If IsOwnFiltered = True Then
                                        If nSTrBranchId.ToUpper <> TWSBean.UserLoginId.ToUpper Then
                                            Continue For
                                        End If
                                    End If
                                Else
                                    If TWSBean.UserType = Constants.UserBean.USER_TYPE_NORMAL AndAlso IsWhiteLabelEnable Then
                                        If IsOwnFiltered = True Then
                                            If nSTrBranchId.ToUpper <> TWSBean.UserLoginId.ToUpper Then
                                                Continue For
                                            End If
                                        End If
                                    End If
                                End If

                                ' Joins blocks with FieldSeparator1 between them and counts each
                                ' appended block in nIntLoopTillCount. A later block gets a
                                ' leading separator and loses its trailing one. A first block that
                                ' starts with the separator replaces the output. Any other block
                                ' is appended with its trailing separator moved to the front. For
                                ' example, blocks 'x' then 'y' give 'x', then 'xSy'. Replace
                                ' strips every separator in the block, not only the end one.
                                If nStrlstvalue.Substring(0, 1) <> FieldSeparator1 AndAlso nIntLoopTillCount <> 0 Then
                                    If nStrlstvalue.Substring(nStrlstvalue.Length - 1, 1) = FieldSeparator1 Then
                                        nStrlstvalue = nStrlstvalue.Replace(FieldSeparator1, BlankString)
                                    End If
                                    nStrOnData += FieldSeparator1
                                    nStrOnData += nStrlstvalue
                                ElseIf nStrlstvalue.Substring(0, 1) = FieldSeparator1 AndAlso nIntLoopTillCount = 0 Then
                                    nStrOnData = nStrlstvalue.Replace(FieldSeparator1, BlankString)
                                    nStrOnData.Trim()
                                Else
                                    Dim nStrimp As String = nLstdata(nIntCounter)
                                    If nStrimp.Substring(nStrimp.Length - 1, 1) = FieldSeparator1 Then
                                        nStrimp = nStrimp.Replace(FieldSeparator1, BlankString)
                                        nStrOnData += FieldSeparator1
                                    End If
                                    nStrOnData += nStrimp
                                End If

                                nIntLoopTillCount = nIntLoopTillCount + 1
                                If nIntCounter = nLstdata.Count - 1 Then
                                    Exit For
                                End If
                            Next
                        End If
                    End While

                End While
            ElseIf pStrStatusCode <> BlankString AndAlso pStrStatusType <> BlankString AndAlso pStrNewStatusCode <> BlankString Then
                ' Single-key mode: the three parameters form a symbol/exchange/market key like the
                ' one mfnUpdateHash builds. Only that entry's nested table is scanned, under the
                ' same code, branch and joining rules as the full scan.
                nstrTemptxt = pStrStatusCode & FieldSeparator2 & pStrStatusType & FieldSeparator2 & pStrNewStatusCode
                If mhshListeners.ContainsKey(nstrTemptxt) Then

                    nHshSource = CType(mhshListeners.Item(nstrTemptxt), Hashtable)
                    nHshSourceEnum1 = nHshSource.GetEnumerator
                    While nHshSourceEnum1.MoveNext
                        Dim nLstdata As List(Of String)
                        Dim nStrKeyValue As String = CStr(nHshSourceEnum1.Key)
                        Dim nStrFirstKey As String = BlankString
                        ' A blank inner key leaves nStrFirstKey blank, and a blank key passes the
                        ' pStrCode filter.
                        If nStrKeyValue.Trim <> BlankString Then nStrFirstKey = nStrKeyValue.Substring(0, nStrKeyValue.IndexOf(FieldSeparator2))

                        If pStrCode.Trim <> BlankString AndAlso nStrFirstKey.Trim <> BlankString AndAlso pStrCode.ToUpper <> nStrFirstKey.ToUpper Then
                            Continue While

                        End If

                        nLstdata = CType(nHshSourceEnum1.Value, List(Of String))
                        Dim nIntCounter As Integer

                        If nLstdata.Count > 0 Then

                            For nIntCounter = 0 To nLstdata.Count - 1
                                Dim nStrlstvalue As String = nLstdata(nIntCounter)
                                Dim nStrCompareString As String = nStrTemp & FieldSeparator1 & nStrlstvalue
                                Dim nObjRecordHelpertemp As RecordHelper = New RecordHelper(nStrCompareString)
                                Dim nSTrBranchId As String = nObjRecordHelpertemp.getFieldByName(1, MultiLegReferenceFields.BranchID, 0)

                                If Not IsMultiBranchEnable Then
                                    If IsOwnFiltered = True Then
                                        If nSTrBranchId.ToUpper <> TWSBean.UserLoginId.ToUpper Then
                                            Continue For
                                        End If
                                    End If
                                Else
                                    If TWSBean.UserType = Constants.UserBean.USER_TYPE_NORMAL AndAlso IsWhiteLabelEnable Then
                                        If IsOwnFiltered = True Then
                                            If nSTrBranchId.ToUpper <> TWSBean.UserLoginId.ToUpper Then
                                                Continue For
                                            End If
                                        End If
                                    End If
                                End If

                                If nStrlstvalue.Substring(0, 1) <> FieldSeparator1 AndAlso nIntLoopTillCount <> 0 Then
                                    If nStrlstvalue.Substring(nStrlstvalue.Length - 1, 1) = FieldSeparator1 Then
                                        nStrlstvalue = nStrlstvalue.Replace(FieldSeparator1, BlankString)
                                    End If
                                    nStrOnData += FieldSeparator1
                                    nStrOnData += nStrlstvalue
                                ElseIf nStrlstvalue.Substring(0, 1) = FieldSeparator1 AndAlso nIntLoopTillCount = 0 Then
                                    nStrOnData = nStrlstvalue.Replace(FieldSeparator1, BlankString)
                                    nStrOnData.Trim()
                                Else
                                    Dim nStrimp As String = nLstdata(nIntCounter)
                                    If nStrimp.Substring(nStrimp.Length - 1, 1) = FieldSeparator1 Then
                                        nStrimp = nStrimp.Replace(FieldSeparator1, BlankString)
                                        nStrOnData += FieldSeparator1
                                    End If
                                    nStrOnData += nStrimp
                                End If

                                nIntLoopTillCount = nIntLoopTillCount + 1
                                If nIntCounter = nLstdata.Count - 1 Then
                                    Exit For
                                End If
                            Next
                        End If

                    End While

                End If
            End If
            ' When blocks were collected and a header exists, the super key is rewritten. Field 2
            ' becomes one more than the number of blocks appended, field 4 becomes TYPE_O, and
            ' fields 0 to 4 are rejoined with ValueSeparator. For example, three blocks set field
            ' 2 to 4.
            If nStrOnData.Trim <> BlankString Then
                If Not nStrGetData Is Nothing Then
                    Dim NObjnew As RecordHelper = New RecordHelper(nStrSuperKey)
                    NObjnew.setField(0, 2, CStr(nIntLoopTillCount + 1))
                    NObjnew.setField(0, 4, General.TYPE_O)
                    Dim nStrNewsuperkey As String = BlankString
                    nStrNewsuperkey = NObjnew.getField(0, FieldPosition.p_0_RecordType) & ValueSeparator & NObjnew.getField(0, FieldPosition.p_1_ID) & ValueSeparator & NObjnew.getField(0, 2) & ValueSeparator & NObjnew.getField(0, FieldPosition.p_3_RecordData) & ValueSeparator & NObjnew.getField(0, FieldPosition.p_4_TYPE)
                    ' The output is the new super key, then the rest of the header, then the
                    ' blocks. A leading separator on the blocks is dropped when the header already
                    ' ends in one, and a trailing separator is added when missing, so the result
                    ' ends with FieldSeparator1.
                    NewStrGetData = nStrNewsuperkey & FieldSeparator1 & NewStrGetData

                    If NewStrGetData.Substring(NewStrGetData.Length - 1, 1) = FieldSeparator1 AndAlso nStrOnData.Substring(0, 1) = FieldSeparator1 Then
                        Dim nStrfirstchar As String = nStrOnData.Substring(1, nStrOnData.Length - 1)
                        nStrOnData = nStrfirstchar
                    End If
                    nStrOnData = NewStrGetData & nStrOnData
                    If Not nStrOnData.Substring(nStrOnData.Length - 1, 1) = FieldSeparator1 Then
                        nStrOnData += FieldSeparator1
                    End If
                End If
            End If

            Logger.WriteLog(ResStockConstants.TOTAL_RECORDS_UPDATED & nIntLoopTillCount.ToString())
            ' A non-blank result refreshes the grid. Otherwise mDisplayMessage is called with
            ' Nothing and the empty outcome is logged.
            If nStrOnData.Trim <> BlankString Then
                RefreshForm(nStrOnData, OperationTypes.RefreshGrid)
            Else
                mDisplayMessage(Nothing)
                Logger.WriteLog(ResStockConstants.NO_RECORDS_TO_UPDATE & nStrOnData)
            End If
            Logger.WriteLog(ResStockConstants.DONE_UPDATING_INDICES)
        Catch EX As Exception
            ' Errors are logged and the text built so far is returned. If the failure came before
            ' RefreshForm, the grid is not refreshed.
            Logger.WriteLog(ResStockConstants.ERROR_UPDATING_INDICES & EX.Message)
        End Try
        Return nStrOnData
    End Function

    ''' <summary>
    ''' this function check own permission to enlobe status realted column 
    ''' </summary>
    Private Sub CheckOwnPermission()
        ' Clears the amount, lot, total and brokerage labels and the Shared buy, sell and value
        ' totals, then calls UpdateRowState(row, False) for every grid row. It uses the same early
        ' exit as mfnUpdateHash. An empty grid gives a last index of -1, so the loop does not run.
        If TWSBean.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (Not IsSubBrokerPanel AndAlso IsWhiteLabelEnable) Then Return

        Dim ILoop As Integer = 0
        Me.lblAmountValue.Text = BlankString
        Me.lblLotValue.Text = BlankString
        Me.sbarTotal.Text = BlankString
        Me.lblBrokerageValue.Text = BlankString

        mLongBuyQty = CLng(0)
        mLongSellQty = CLng(0)
        mDecValue = CDec(0)

        Dim mIntLastCount As Integer = grdOrderBook.GetItemCount() - 1
        For ILoop = CInt(0) To mIntLastCount
            Dim mIobjList As InheritedVirtualListfast = grdOrderBook
            Me.UpdateRowState(ILoop, False)
            mIobjList = Nothing
        Next

    End Sub

#End Region

End Class

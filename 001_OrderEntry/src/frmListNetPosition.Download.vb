' Keeps the net position data behind frmListNetPosition. It maps grid columns to the
' msht…ColumnIndex fields and parses downloaded and incremental position messages into
' Global.큕.퀭.gobjNetPositionCache. ProcessDatafromResponseQueue_BoltPlus stores a batch's
' five-piece header under the key from a.fn.큢퀉(), then files each following record by token and
' then by underlying. ProcessPositionUpdate files one record, cutting its field names from the
' header string stored under mstrHeaderKey. The cache holds header strings beside per-token
' Hashtables of List(Of String), and a record replaces an existing one when their market-profile
' timestamps match. All four download methods return at once for an administrator, or when 퀔퀓 is
' True and 퀚큵 is False.
Imports GUI.RenderCell
Imports KeyMaps
Imports Constants

Imports Infrastructure
Imports GUI.getOrderSummaryData

Imports InheritedList

Imports SocketConnection.FTIL_Socket_01

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm


#Region " Data Members "

    Private 퀠큋 As Integer

    Private mblnReloadColumnIndexes As Boolean


    ' Column Indexes for Position Details grid 

    Private mshtTokenColumnIndex As Short

    Private mshtExchangeColumnIndex As Short

    Private mshtMarketColumnIndex As Short

    Private mshtUserIdColumnIndex As Short

    Private 큐퀰 As Short

    Private 큐큊 As Short

    Private mshtBuyQtyColumnIndex As Short

    Private mshtBuyValueColumnIndex As Short

    Private mshtSellQtyColumnIndex As Short

    Private mshtSellValueColumnIndex As Short

    Private mshtCFQtyColumnIndex As Short

    Private mshtCFValueColumnIndex As Short

    Private mshtCFAvgPriceColumnIndex As Short

    Private 큐퀌 As Short

    Private 큐퀍 As Short

    Private mshtProfitLossColumnIndex As Short

    Private mshtMTMPLColumnIndex As Short

    Private mshtMTMPLNSEColumnIndex As Short

    Private mshtM2MColumnIndex As Short

    Private mshtM2MNSEColumnIndex As Short

    Private mshtBFQtyColumnIndex As Short

    Private mshtBFValueColumnIndex As Short

    Private mshtBFAvgPriceColumnIndex As Short

    Private mshtCMPColumnIndex As Short

    Private mshtCMPNSEColumnIndex As Short

    Private mshtLTRepoRateColumnIndex As Short

    Private mshtDealerIdColumnIndex As Short

    Private mshtUniqueIdentifierColumnIndex As Short

    ''' <summary>
    ''' Read by ProcessPositionUpdate: the CMP remapping of market id and token runs only while this
    ''' index is not -999.
    ''' </summary>
    Private mshtCMPIdentifierColumnIndex As Short

    ''' <summary>
    ''' Read by ProcessPositionUpdate: the fallback to the settlement-info fields runs only while
    ''' this index is not -999.
    ''' </summary>
    Private mshtCMPIdentifierNSEColumnIndex As Short

    Private 큐큳 As Short

    Private 큐큪 As Short

    Private 큐퀽 As Short

    Private 큐큈 As Short

    Private mshtDayQtyColumnIndex As Short

    Private mshtDayAvgPriceColumnIndex As Short

    Private mshtDayValueColumnIndex As Short

    Private mshtDayM2MColumnIndex As Short

    Private mshtDayM2MNSEColumnIndex As Short

    Private mshtDayPLColumnIndex As Short

    Private mshtNSETokenColumnIndex As Short

    Private mshtBSETokenColumnIndex As Short

    Private mshtISINColumnIndex As Short

    ''' <summary>
    ''' Cache key that ProcessPositionUpdate looks up in gobjNetPositionCache. The entry there must
    ''' be a String, because it is cast to String and cut into separator-terminated pieces.
    ''' </summary>
    Private mstrHeaderKey As String

#End Region 'Data Members



    ''' <summary>
    ''' Stores the grid position of each position column in the matching field so later code can
    ''' address cells by index. Most columns are found in two steps: MyBase.GetValue(key, a.fn.퀈())
    ''' returns a FormColumnMap, and its ActualColumnName is looked up in the list. The others are
    ''' looked up directly by a KeyMapConstants name or an a.fn value. Runs only while
    ''' mblnReloadColumnIndexes is True.
    ''' </summary>
    Private Sub InitializeColumnIndexes()

        ' Column indexes are read only while mblnReloadColumnIndexes is True. It is cleared at the end, so set it again
        ' after the grid columns change.
        If mblnReloadColumnIndexes = True Then

            ' Every index is resolved against this one list object, so all fields describe the
            ' same grid layout.
            Dim objListControlData As InheritedList.InheritedVirtualListfast = GetNetPositionList()
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''Initialize Column Indexes for Position Grid
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            mshtTokenColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.TOKEN, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtExchangeColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.EXCHANGE, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtMarketColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.MARKET, _
                                         a.fn.퀈()), FormColumnMap).ActualColumnName)
            mshtUserIdColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.USERID, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            ' DealerID is looked up directly by its constant rather than through the form's column
            ' map, so renaming it in the map has no effect here.
            mshtDealerIdColumnIndex = objListControlData.GetColumnIndex(KeyMapConstants.DealerID)
            큐퀰 = objListControlData.GetColumnIndex _
                            (a.fn.퀖퀟())
            큐큊 = objListControlData.GetColumnIndex _
                            (a.fn.큖퀻())
            ' Brought-forward columns go through the form column map, so a map entry whose
            ' ActualColumnName differs from the key is honoured.
            mshtBFQtyColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.BFQTY, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtBFValueColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.BFVAL, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtBFAvgPriceColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.BFAVPR, a.fn.퀈()), FormColumnMap).ActualColumnName)
            mshtCFAvgPriceColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.CFAVPR, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtCFQtyColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.CFQTY, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtCFValueColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.CFVAL, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtBFQtyColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.BFQTY, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtBFValueColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.BFVAL, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            ' CMP and LTREPORATE use GetColumnIndexForMultinames, which also receives a.fn.퀈퀎()
            ' besides the mapped name.
            mshtCMPColumnIndex = objListControlData.GetColumnIndexForMultinames _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.CMP, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName, a.fn.퀈퀎())
            mshtLTRepoRateColumnIndex = objListControlData.GetColumnIndexForMultinames _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.LTREPORATE, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName, a.fn.퀈퀎())
            mshtBuyQtyColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.BQTY, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtBuyValueColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.BVAL, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtSellQtyColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.SQTY, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtSellValueColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.SVAL, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtProfitLossColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.PROFITLOSS, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)
            mshtM2MColumnIndex = objListControlData.GetColumnIndex _
                            (CType(MyBase.GetValue _
                                        (KeyMapConstants.M2M, _
                                         a.fn.퀈()), KeyMaps.FormColumnMap).ActualColumnName)

            ' These columns bypass the form column map: the KeyMapConstants value itself is passed
            ' as the column name.
            mshtMTMPLColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.MTMPL)
            mshtDayQtyColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.DayQty)
            mshtDayAvgPriceColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.DayAvPr)
            mshtDayValueColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.DayVal)
            mshtDayM2MColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.DayM2M)
            mshtDayM2MNSEColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.DayM2M_NSE)
            mshtDayPLColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.DayPL)
            mshtM2MNSEColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.M2M_NSE)
            mshtMTMPLNSEColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.MTMPL_NSE)
            mshtCMPNSEColumnIndex = objListControlData.GetColumnIndex(KeyMaps.KeyMapConstants.CMP_NSE)

            ' ProcessPositionUpdate compares this value and mshtCMPIdentifierColumnIndex with -999
            ' before using the CMP remapping.
            mshtCMPIdentifierNSEColumnIndex = objListControlData.GetColumnIndex _
                            (KeyMaps.KeyMapConstants.CMPIndentifier_NSE)

            mshtNSETokenColumnIndex = objListControlData.GetColumnIndex _
                         (KeyMapConstants.NSETOKEN)
            mshtBSETokenColumnIndex = objListControlData.GetColumnIndex _
                            (KeyMaps.KeyMapConstants.BSETOKEN)

            mshtISINColumnIndex = objListControlData.GetColumnIndex _
                (KeyMaps.KeyMapConstants.ISIN)

            mshtUniqueIdentifierColumnIndex = objListControlData.GetColumnIndex _
               (KeyMapConstants.UniqueIdentifier)

            mshtCMPIdentifierColumnIndex = objListControlData.GetColumnIndex _
                   (KeyMaps.KeyMapConstants.CMPIndentifier)

            큐큳 = objListControlData.GetColumnIndex _
                             (a.fn.큎퀵())

            큐퀌 = objListControlData.GetColumnIndex _
                            (a.fn.퀖퀕())
            큐퀍 = objListControlData.GetColumnIndex _
                          (a.fn.퀖퀴())


            큐큪 = objListControlData.GetColumnIndex _
                            (a.fn.큋퀔())

            큐퀽 = objListControlData.GetColumnIndex _
                          (a.fn.큋퀚())
            큐큈 = objListControlData.GetColumnIndex _
                       (a.fn.큋퀎())

            objListControlData = Nothing

            mblnReloadColumnIndexes = False
        End If
    End Sub


#Region " Download Handling Functions "

    ''' <summary>
    ''' Looks up the cache entry stored under the three key parts and returns its Count, which is
    ''' the number of entries in that Hashtable, not a count of position strings. It returns 0 when
    ''' any part fails the check against a.fn.퀒(), when the key is absent, or when anything throws,
    ''' because the empty Catch leaves the Integer result at its default. pstrExtra is not read.
    ''' </summary>
    Private Function GetPositionsCount _
    (ByVal pstrKeyPart1 As String, _
     ByVal pstrKeyPart2 As String, _
     ByVal pstrKeyPart3 As String, _
     ByVal pstrExtra As String _
    ) As Integer


        ''When an institutional dealer logs in,verify the position data to display only records of his authorized branch
        If Global.큕.퀭.gobjSessionLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse
          (Global.큕.퀭.퀔퀓 = True AndAlso Global.큕.퀭.퀚큵 = False) Then
            ' The same access guard opens every download method in this file, so these users never
            ' see or change cached positions through them.
            Return 0
        End If

        Dim nTotalPositionsCount As Integer = 0
        Dim strKey As String = a.fn.퀈()

        ' Exceptions, such as a cache value under strKey that is not a Hashtable, are swallowed,
        ' and the function then returns 0.
        Try


            Dim objScript As System.Collections.Hashtable

            ' This key uses the a.fn.큄() joiner and only feeds the log line. The cache lookup uses
            ' the key built below with a.fn.퀈퀾().
            Dim strPositionKey As String = _
                    pstrKeyPart1 & a.fn.큄() & pstrKeyPart2 & a.fn.큄() & pstrKeyPart3
            Logger.WriteLog(a.fn.큋큘() & strPositionKey)
            ' This is a VB string comparison, so each part must sort strictly after a.fn.퀒(). If
            ' any part fails, the count is 0 without touching the cache.
            If pstrKeyPart1 > a.fn.퀒() AndAlso pstrKeyPart2 > a.fn.퀒() AndAlso pstrKeyPart3 > a.fn.퀒() Then
                strKey = pstrKeyPart1 & a.fn.퀈퀾() & pstrKeyPart2 & a.fn.퀈퀾() & pstrKeyPart3

                If Global.큕.퀭.gobjNetPositionCache.ContainsKey(strKey) = True Then
                    ''Get the Underlying's Hashtable
                    objScript = _
                    CType(Global.큕.퀭.gobjNetPositionCache(strKey), System.Collections.Hashtable)
                    ' The value stored under the joined key is expected to be a Hashtable. A value
                    ' of another type makes the cast throw, and the result falls back to 0.
                    nTotalPositionsCount = objScript.Count()
                End If

                Return nTotalPositionsCount
            Else
                Return 0
            End If

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Cuts off the header of a download message, which is its first five separator-terminated
    ''' pieces, each kept with its separator, and returns it. Example: for pieces A, B, C, D, E, F,
    ''' each followed by the separator from a.fn.퀫퀕(), the result is A through E with their
    ''' separators. When the message has fewer than five separators, Substring gets a negative
    ''' length and throws, and the catch logs it and returns Nothing.
    ''' </summary>
    Public Function GetHeaderOnDownloadForlstctrlInitialise _
    (ByVal nNoOfRecords As Integer, ByVal pstrMessage As String) As String


        ''When an institutional dealer logs in,verify the data to display only records of his authorized branch

        If Global.큕.퀭.gobjSessionLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse _
                  (Global.큕.퀭.퀔퀓 = True AndAlso Global.큕.퀭.퀚큵 = False) Then
            Return False
        End If
        Try


            Logger.WriteLog(a.fn.큋퀒())


            Dim kvNetPositionDetails As String = a.fn.퀈()
            Dim nTemp As Integer = 0

            Dim szToken As String = a.fn.퀈()
            Dim szItemN As String = a.fn.큢퀉()
            Dim substring As String = pstrMessage
            Dim mstrForForLoop As String = pstrMessage
            Dim mstrSubstringMessage As String = a.fn.퀈()

            Dim nSeparatorPosition As Integer = _
                        substring.IndexOf(a.fn.퀫퀕())


            ' IndexOf plus one keeps the separator inside the piece. Each later piece therefore
            ' starts exactly at the accumulated length nTemp.
            kvNetPositionDetails = _
                substring.Substring _
                    (0, substring.IndexOf(a.fn.퀫퀕(), 0) + 1)
            nTemp = kvNetPositionDetails.Length

            ''Token
            kvNetPositionDetails = _
                kvNetPositionDetails & substring.Substring _
                    (nTemp, substring.IndexOf(a.fn.퀫퀕(), nTemp) - nTemp + 1)

            ' szToken keeps only the second piece. It is cut the same way as the piece appended
            ' above, so it always equals that piece.
            szToken = substring.Substring _
                    (nTemp, substring.IndexOf(a.fn.퀫퀕(), nTemp) - nTemp + 1)

            ''Market Profile
            nTemp = kvNetPositionDetails.Length

            kvNetPositionDetails = _
                kvNetPositionDetails & substring.Substring _
                    (nTemp, substring.IndexOf(a.fn.퀫퀕(), nTemp) - nTemp + 1)

            ' Each new piece starts where the text cut so far ends, so nTemp must be refreshed
            ' after every append.
            nTemp = kvNetPositionDetails.Length

            kvNetPositionDetails = _
                kvNetPositionDetails & substring.Substring _
                    (nTemp, substring.IndexOf(a.fn.퀫퀕(), nTemp) - nTemp + 1)

            nTemp = kvNetPositionDetails.Length

            kvNetPositionDetails = _
                kvNetPositionDetails & substring.Substring _
                    (nTemp, substring.IndexOf(a.fn.퀫퀕(), nTemp) - nTemp + 1)

            ' Five pieces in all: the first one and the four appended after it.
            Return kvNetPositionDetails

        Catch ex As Exception
            Logger.WriteLog(a.fn.큋퀝() & ex.Message)
        End Try


    End Function

    ''' <summary>
    ''' Parses a batch download into the cache. The header (first five pieces) is stored under the
    ''' a.fn.큢퀉() key. The second header piece (szToken) is then used as the field-name record for
    ''' every following record. Each record is filed under gobjNetPositionCache(token)(underlying)
    ''' as a List(Of String). When a record's market-profile timestamp matches a stored record, it
    ''' replaces that record; otherwise it is added. Returns True after the loop. On any exception
    ''' it logs and returns False, and records filed before the failure stay in the cache.
    ''' </summary>
    Private Function ProcessDatafromResponseQueue_BoltPlus _
    (ByVal pnNoOfRecords As Integer, ByVal pstrMessage As String) As Boolean

        ''When an institutional dealer logs in,verify the data to display only records of his authorized branch

        If Global.큕.퀭.gobjSessionLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse _
                  (Global.큕.퀭.퀔퀓 = True AndAlso Global.큕.퀭.퀚큵 = False) Then
            Return False
        End If

        ' Set before parsing starts, so the flag is True even if the batch later fails inside the
        ' Try.
        mlbIsInMemoryDataUpdated = True


        Try
            Logger.WriteLog(a.fn.큋퀠())


            Dim nNoOfRecords As Integer = pnNoOfRecords

            Dim nCtr As Integer


            Dim szToken As String = a.fn.퀈()

            Dim nPreviousLength As Integer = 0
            ' Cache key for the raw header string. The same gobjNetPositionCache also holds the
            ' per-token Hashtables, so a token equal to this key would meet a String value.
            Dim szItemN As String = a.fn.큢퀉()
            Dim restOfMessage As String = pstrMessage
            Dim mstrForForLoop As String = pstrMessage
            Dim mstrSubstringMessage As String = a.fn.퀈()

            Dim nSeparatorPosition As Integer = _
                        restOfMessage.IndexOf(a.fn.퀫퀕())

            Dim mstrMessageHeader As String = a.fn.퀈()

            'Seperating the Header n downloaded data

            mstrMessageHeader = _
                restOfMessage.Substring _
                    (0, restOfMessage.IndexOf(a.fn.퀫퀕(), _
                                               0) + 1)
            ' Same five-piece header cut as GetHeaderOnDownloadForlstctrlInitialise, with the
            ' second piece also kept in szToken.
            nPreviousLength = mstrMessageHeader.Length

            ''Token
            mstrMessageHeader = _
                mstrMessageHeader & _
                restOfMessage.Substring _
                    (nPreviousLength, restOfMessage.IndexOf(a.fn.퀫퀕(), nPreviousLength) - nPreviousLength + 1)

            szToken = _
                restOfMessage.Substring _
                    (nPreviousLength, restOfMessage.IndexOf(a.fn.퀫퀕(), nPreviousLength) - nPreviousLength + 1)

            ''Market Profile
            nPreviousLength = mstrMessageHeader.Length

            mstrMessageHeader = _
                mstrMessageHeader & _
                restOfMessage.Substring _
                    (nPreviousLength, restOfMessage.IndexOf(a.fn.퀫퀕(), nPreviousLength) - nPreviousLength + 1)

            nPreviousLength = mstrMessageHeader.Length

            mstrMessageHeader = _
                mstrMessageHeader & _
                restOfMessage.Substring _
                    (nPreviousLength, restOfMessage.IndexOf(a.fn.퀫퀕(), nPreviousLength) - nPreviousLength + 1)

            nPreviousLength = mstrMessageHeader.Length

            mstrMessageHeader = _
                mstrMessageHeader & _
                restOfMessage.Substring _
                    (nPreviousLength, restOfMessage.IndexOf(a.fn.퀫퀕(), nPreviousLength) - nPreviousLength + 1)

            ''End


            If Global.큕.퀭.gobjNetPositionCache.ContainsKey _
                    (szItemN) = False Then
                ''updating the hashtable with the mstrMessageHeader.
                Global.큕.퀭.gobjNetPositionCache.Add(szItemN, mstrMessageHeader)
            Else
                ' A repeated download overwrites the stored header, so later parses and updates
                ' see the newest field layout.
                Global.큕.퀭.gobjNetPositionCache(szItemN) = mstrMessageHeader
            End If
            nPreviousLength = mstrMessageHeader.Length

            ' Everything after the header is the record area. Each record in it ends with the
            ' separator.
            restOfMessage = pstrMessage.Substring _
                (mstrMessageHeader.Length, pstrMessage.Length - mstrMessageHeader.Length)
            Dim strPositionData As String = a.fn.퀈()
            ' End of the first record. -1 means no complete record remains.
            Dim nNextPositionAt As Integer = _
                restOfMessage.IndexOf(a.fn.퀫퀕())

            Dim szNetPositionToken As String

            ' Runs exactly pnNoOfRecords times. Skipped records use up an iteration. Once no
            ' separator is left, the remaining iterations do nothing, so surplus text without a
            ' separator is ignored.
            For nCtr = 1 To nNoOfRecords
                If nNextPositionAt <> -1 Then
                    ' The record is cut with its trailing separator, so removing
                    ' strPositionData.Length later moves exactly to the next record.
                    strPositionData = _
                                restOfMessage.Substring(0, nNextPositionAt + 1)

                    ''Parse the message to retrieve token, underlying, MarketProfit
                    Dim rsNP As RecordSplitter.RecordHelper = _
                            New RecordSplitter.RecordHelper(strPositionData)

                    ' The header piece szToken is parsed on its own so its first record can be put
                    ' in slot 0 next to the position data.
                    Dim rsDefault As RecordSplitter.RecordHelper = _
                            New RecordSplitter.RecordHelper(szToken)
                    ' After this block, slot 1 holds the position's first record and slot 0 holds
                    ' szToken's first record. Resizing covers a record that parsed to a single
                    ' entry. When the record split into more than one entry, its second entry is
                    ' overwritten.
                    If rsNP.numberOfRecords() > 1 Then
                        rsNP.records(1) = rsNP.records(0)
                    Else
                        Array.Resize(rsNP.records, 2)
                        rsNP.records(1) = rsNP.records(0)
                    End If
                    rsNP.records(0) = rsDefault.records(0)
                    ' All by-name lookups read slot 1, the position record, using a.fn field
                    ' names.
                    Dim szUnderlying As String = _
                            rsNP.getFieldByName(1, a.fn.쿼큷(), 0)
                    ' Records whose underlying equals a.fn.큰큚() are dropped. The remainder is
                    ' advanced first, because Continue For skips the advance at the loop's end.
                    If szUnderlying = a.fn.큰큚() Then
                        restOfMessage = restOfMessage.Remove(0, strPositionData.Length)
                        nNextPositionAt = restOfMessage.IndexOf(a.fn.퀫퀕())
                        Continue For
                    End If

                    szNetPositionToken = a.fn.퀈()
                    szNetPositionToken = rsNP.getFieldByName(1, a.fn.큋큐(), 0)

                    ' The market profile is a nested record whose inner joiner a.fn.퀈퀾() is turned
                    ' into the record separator, so RecordHelper can split its subfields.
                    Dim strMarketProfile As String = _
                                                 rsNP.getFieldByName(1, a.fn.큖퀖(), 0)

                    Dim strReplacedMarketProfile As String = _
                                   strMarketProfile.Replace(a.fn.퀈퀾(), a.fn.퀫퀕())

                    Dim rsMP As RecordSplitter.RecordHelper = _
                       New RecordSplitter.RecordHelper(strReplacedMarketProfile)

                    ' CInt throws on a non-numeric subfield 2. The catch then ends the whole batch
                    ' and returns False.
                    Dim nMarketId As Integer = _
                            CInt(rsMP.getField(2, 0))

                    ' Subfield 5 of the market profile is what identifies an existing record to
                    ' replace. Two records with equal timestamps under the same token and
                    ' underlying replace each other.
                    Dim szMarketProfileTimeStamp As String = _
                        rsMP.getField(5, 0)

                    '''
                    ''However following code executed when data are received for the first time for that underlying token number
                    ''Create inner dictionary based on the MarketId at index 1 in the market profile array
                    ''and add the Position to the inner dictionary 

                    If szUnderlying.Trim() <> a.fn.퀈() AndAlso szNetPositionToken.Trim() <> a.fn.퀈() AndAlso Global.큕.퀭.gobjNetPositionCache.ContainsKey _
                           (szNetPositionToken) = False Then

                        ' Structure per token: Hashtable keyed by underlying, whose value is a
                        ' List(Of String) of raw records, each still ending in the separator.
                        Dim positionHash As System.Collections.Hashtable = _
                               New System.Collections.Hashtable

                        Dim lstPositions As List(Of String) = New List(Of String)

                        lstPositions.Add(strPositionData)
                        positionHash.Add(szUnderlying, lstPositions)

                        Global.큕.퀭.gobjNetPositionCache.Add(szNetPositionToken, positionHash)

                    Else
                        '''However following code executed when data are not received for the first time for that underlying token number

                        Dim positionHash As System.Collections.Hashtable = _
                        CType(Global.큕.퀭.gobjNetPositionCache(szNetPositionToken), Hashtable)

                        Dim lstPositions As List(Of String)

                        '''Check whether the underlying is already present in the hashtable
                        If positionHash.ContainsKey _
                               (szUnderlying) = True Then

                            ' Existing underlying: reuse its list so the record is matched against
                            ' earlier ones.
                            lstPositions = CType _
                                  (positionHash(szUnderlying), _
                                   List(Of String))
                        Else
                            ' First record for this underlying under a known token. An empty list
                            ' is registered so the add after the loop has a target.
                            lstPositions = New List(Of String)
                            positionHash.Add _
                                    (szUnderlying, _
                                     lstPositions)
                        End If


                        Dim positionExist As Boolean = False
                        '''When the underlying is present, then replace the underlying if a position is already present , otherwise add a new position

                        Dim position As String
                        ' Each stored record is re-parsed with the same slot swap against szToken,
                        ' so its market profile can be read by name and its timestamp compared.
                        For index As Integer = 0 To _
                            lstPositions.Count() - 1 Step 1
                            ' Reset on every pass, so after the loop positionExist is True only
                            ' when Exit For left on a match.
                            positionExist = False
                            If lstPositions(index) Is Nothing = False Then
                                position = lstPositions(index)

                                Dim rsP As RecordSplitter.RecordHelper = _
                       New RecordSplitter.RecordHelper(position)

                                Dim rsD As RecordSplitter.RecordHelper = _
                                      New RecordSplitter.RecordHelper(szToken)
                                If rsP.numberOfRecords() > 1 Then
                                    rsP.records(1) = rsP.records(0)
                                Else
                                    Array.Resize(rsP.records, 2)
                                    rsP.records(1) = rsP.records(0)
                                End If
                                rsP.records(0) = rsD.records(0)
                                Dim strCurrentMarketProfile As String = _
                                    rsP.getFieldByName(1, a.fn.큖퀖(), 0)

                                Dim strReplacedCurrentMarketProfile As String = _
                               strCurrentMarketProfile.Replace(a.fn.퀈퀾(), a.fn.퀫퀕())

                                Dim rsMpCurrent As RecordSplitter.RecordHelper = _
                                       New RecordSplitter.RecordHelper(strReplacedCurrentMarketProfile)

                                Dim szCurrentTimeStamp As String = _
                                    rsMpCurrent.getField(5, 0)

                                ' A matching timestamp means the same position: it is replaced in
                                ' place rather than added twice.
                                If szCurrentTimeStamp = szMarketProfileTimeStamp Then
                                    ' Appends the separator to the remainder when its last
                                    ' character is not one. The remainder still starts with the
                                    ' current record, whose length is removed after the branch.
                                    If restOfMessage.Substring(restOfMessage.Length() - 1, 1) <> _
                                        a.fn.퀫퀕() Then
                                        restOfMessage &= a.fn.퀫퀕()
                                    End If
                                    lstPositions(index) = strPositionData
                                    positionExist = True
                                    Exit For
                                Else
                                    positionExist = False
                                End If
                            Else
                                positionExist = False
                            End If
                        Next
                        ' No stored record had a matching timestamp, including the empty-list
                        ' case, so the new record is appended.
                        If lstPositions Is Nothing = False AndAlso _
                            positionExist = False Then
                            lstPositions.Add _
                                (strPositionData)
                        End If

                    End If

                    ' Drops the processed record, including its separator, and finds the next
                    ' record boundary for the next iteration.
                    restOfMessage = _
                        restOfMessage.Remove _
                            (0, strPositionData.Length)
                    nNextPositionAt = _
                        restOfMessage.IndexOf _
                            (a.fn.퀫퀕())
                End If
            Next
            Logger.WriteLog(a.fn.큋퀤())
            ' Reached only when no exception occurred. The Catch path falls through and returns
            ' False.
            Return True

        Catch ex As Exception
            Logger.WriteLog(a.fn.큋퀛() & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Applies one incremental position message to the cache. An optional prefix, recognised by its
    ''' first character, supplies the market profile and marks the record for removal. Field names
    ''' come from the second piece of the header stored under mstrHeaderKey. For equity and EGR
    ''' segments, the ISIN and settlement type are looked up from the session script and written
    ''' into the record. The record then replaces, removes, or is added to the list under its token
    ''' and underlying. Returns True on success, or False after logging any exception.
    ''' </summary>
    Private Function ProcessPositionUpdate _
            (ByVal pstrMessage As String) As Boolean

        ''When an institutional dealer logs in,verify the position data to display only records of his authorized branch

        If Global.큕.퀭.gobjSessionLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse _
                (Global.큕.퀭.퀔퀓 = True AndAlso Global.큕.퀭.퀚큵 = False) Then
            Return False
        End If

        Try
            ' Parse the message Put the data to the hashtable..
            Dim strMessage As String = pstrMessage

            ' The prefix form is considered only when the message contains a.fn.퀈퀾() somewhere.
            ' Without it, strKey keeps a.fn.퀈(), so the removal rules below never apply.
            Dim nIndex As Integer = _
                strMessage.IndexOf(a.fn.퀈퀾())

            Dim strKey As String = a.fn.퀈()

            Dim strUnderLyingToken As String = a.fn.퀈()

            If nIndex <> -1 Then
                ' Only the first character is tested against a.fn.퀂큝(). The text from index 2 up
                ' to the first separator becomes strUnderLyingToken, and the rest becomes
                ' strMessage.
                strKey = _
                strMessage.Substring _
                    (0, 1)
                If strKey = a.fn.퀂큝() Then


                    Dim separatorposn As Integer = strMessage.IndexOf(a.fn.퀫퀕())

                    strUnderLyingToken = _
                    strMessage.Substring _
                        (2, separatorposn - 2)

                    strMessage = _
                       strMessage.Substring _
                           (separatorposn + 1, strMessage.Length - (separatorposn + 1))


                End If

            End If

            ' The position record is the text after the last separator. With no separator,
            ' LastIndexOf is -1 and the whole message is used.
            Dim seperatorPosn As Integer = strMessage.LastIndexOf(a.fn.퀫퀕())

            Dim strPosition As String = _
                strMessage.Substring _
                    (seperatorPosn + 1, _
                     strMessage.Length - (seperatorPosn + 1))

            Dim rsPosition As RecordSplitter.RecordHelper = _
                New RecordSplitter.RecordHelper(strPosition)

            Dim strExistingPositions As String = a.fn.퀈()

            Dim strExistingUpdatedPositions As String = a.fn.퀈()
            Dim nSeperatorposn As Integer

            ' Without a header under mstrHeaderKey, strExistingUpdatedPositions keeps a.fn.퀈().
            ' The lookups below then run over the bare position.
            If Global.큕.퀭.gobjNetPositionCache.ContainsKey(mstrHeaderKey) = True Then
                strExistingPositions = _
                    CType(Global.큕.퀭.gobjNetPositionCache(mstrHeaderKey), System.[String])

                nSeperatorposn = strExistingPositions.IndexOf(a.fn.퀫퀕(), 0)
                ' This first cut is used only for its length. The assignment that follows keeps
                ' just the second header piece, the same piece the batch parse holds in szToken.
                strExistingUpdatedPositions = _
                    strExistingPositions.Substring _
                        (0, _
                         strExistingPositions.IndexOf(a.fn.퀫퀕(), 0) + 1)

                seperatorPosn = strExistingUpdatedPositions.Length

                strExistingUpdatedPositions = _
                    strExistingPositions.Substring _
                       (seperatorPosn, _
                        strExistingPositions.IndexOf(a.fn.퀫퀕(), seperatorPosn) - seperatorPosn + 1)
                seperatorPosn = strExistingUpdatedPositions.Length

            End If
            Dim strMessageValues As String = a.fn.퀈()
            ' Header piece followed by the position, so slot 1 of os is the position and lookups
            ' by field name read it.
            strMessageValues = strExistingUpdatedPositions & strPosition
            Dim os As New RecordSplitter.RecordHelper(strMessageValues)
            Dim strUnderlying As String = os.getFieldByName(1, a.fn.쿼큷(), 0)
            Dim strToken As String = os.getFieldByName(1, a.fn.큋큐(), 0)

            Dim strMarketProfile As String = _
                                           os.getFieldByName(1, a.fn.큖퀖(), 0)

            Dim strSettlementInfo As String = os.getFieldByName(1, a.fn.큋퀗(), 0)

            If strKey = a.fn.퀂큝() Then
                ' For a prefixed message, the market profile comes from the prefix instead of the
                ' record's own field. Matching and the later script lookup then use it.
                strMarketProfile = strUnderLyingToken
            End If

            Dim strReplacedMarketProfile As String = _
               strMarketProfile.Replace(a.fn.퀈퀾(), a.fn.퀫퀕())

            Dim rsMP As RecordSplitter.RecordHelper = _
               New RecordSplitter.RecordHelper(strReplacedMarketProfile)

            Dim szMarketProfileTimeStamp As String = _
                rsMP.getField(5, 0)
            Dim InstType As String = a.fn.퀈()
            Dim SettlementType As String = a.fn.퀈()



            ' Market-profile subfields by position: 0 token, 1 market id, 2 market segment, 5
            ' timestamp.
            Dim nMarketSegmentID As String = rsMP.getField(2, 0)
            Dim nMarketId As String = rsMP.getField(1, 0)
            Dim nToken As String = rsMP.getField(0, 0)

            Dim strCMPUnderlyingKey As String = a.fn.퀒()

            Dim strCMPsettlementKey As String = a.fn.퀒()

            ' -1 and a.fn.퀒() are the defaults when the CMP remapping below does not run.
            Dim nCMpunderlyingSegment As String = CStr(-1)

            Dim nSettlementSegment As String = CStr(-1)

            Dim nCMpunderlyingToken As String = CStr(-1)

            Dim nSettlementToken As String = CStr(-1)


            ' Runs only when 퀿큵 is set, 퀠큋 is 3, the market id matches a.fn.퀕퀋() and column mshtCMPIdentifierColumnIndex was
            ' mapped. -999 is treated as a column that is not present.
            If Global.큕.퀭.퀿큵 = True AndAlso 퀠큋 = 3 Then
                If nMarketId = a.fn.퀕퀋() Then

                    If mshtCMPIdentifierColumnIndex <> -999 Then
                        'check at netposition level

                        Dim strPositionStatus As String = strToken

                        ' The token field is itself a nested record. The inner joiner is replaced
                        ' by the separator, as with the market profile.
                        Dim strNewPositionStatus As String = strPositionStatus.Replace(a.fn.퀈퀾(), a.fn.퀫퀕())

                        If strNewPositionStatus <> a.fn.퀈() Then

                            Dim rsPositionCMP As RecordSplitter.RecordHelper = _
                                New RecordSplitter.RecordHelper(strNewPositionStatus)

                            ' In the token field, subfield 1 replaces nMarketId. Subfield 0
                            ' becomes both nCMpunderlyingSegment and the nToken used for the
                            ' script lookup.
                            nCMpunderlyingToken = rsPositionCMP.getField(2, 0)
                            strCMPUnderlyingKey = rsPositionCMP.getField(1, 0)


                            nMarketId = strCMPUnderlyingKey
                            nCMpunderlyingSegment = rsPositionCMP.getField(0, 0)
                            nToken = nCMpunderlyingSegment


                            ' If the token field's subfield 1 equals a.fn.퀒(), the settlement-info
                            ' field is tried the same way, overriding market id and lookup token
                            ' again.
                            If strCMPUnderlyingKey = a.fn.퀒() Then
                                If mshtCMPIdentifierNSEColumnIndex <> -999 Then
                                    Dim strSettlementStatus As String = strSettlementInfo

                                    If strSettlementStatus <> a.fn.퀈() Then

                                        Dim strNewSettlementStatus As String = _
                                           strSettlementStatus.Replace(a.fn.퀈퀾(), a.fn.퀫퀕())

                                        Dim rsSettlementCMP As RecordSplitter.RecordHelper = _
                                           New RecordSplitter.RecordHelper(strNewSettlementStatus)

                                        nSettlementToken = rsSettlementCMP.getField(2, 0)

                                        strCMPsettlementKey = rsSettlementCMP.getField(1, 0)

                                        nMarketId = strCMPsettlementKey

                                        nSettlementSegment = rsSettlementCMP.getField(0, 0)

                                        nToken = nSettlementSegment

                                    End If

                                End If
                            End If

                        End If
                    End If

                End If
            End If


            ' Equity and EGR records get their ISIN (and, for equity, settlement type) from the
            ' session script. Other segments leave InstType and SettlementType at a.fn.퀈().
            If nMarketSegmentID = Constants.General.MKT_EQUITY_VALUE Then


                ' CInt on market id or segment throws when the value is not numeric. The catch
                ' then drops the update and returns False.
                Dim objScriptEquity As Utilities.IScript = Global.큕.퀭.gobjSessionScript.GetScript _
                                                                 (CInt(nMarketId), _
                                                                   nToken, CInt(nMarketSegmentID))

                If objScriptEquity IsNot Nothing Then

                    ' For EX_ZALVITRO_VALUE the script is cast to ZALVITROSecurity, otherwise to
                    ' NSESecurity. A script of another type makes the cast throw and the update is
                    ' dropped.
                    If nMarketId = Constants.General.EX_ZALVITRO_VALUE Then

                        InstType = CType(objScriptEquity, Utilities.ZALVITROSecurity).ISIN
                        ' T1SettlementType 0 maps to a.fn.큋퀿() and 1 to a.fn.큋큆(). Any other value
                        ' leaves SettlementType at a.fn.퀈().
                        If CType(objScriptEquity, Utilities.ZALVITROSecurity).T1SettlementType = 0 Then
                            SettlementType = a.fn.큋퀿()
                        ElseIf CType(objScriptEquity, Utilities.ZALVITROSecurity).T1SettlementType = 1 Then
                            SettlementType = a.fn.큋큆()
                        End If

                    Else

                        InstType = CType(objScriptEquity, Utilities.NSESecurity).ISIN
                        If CType(objScriptEquity, Utilities.NSESecurity).T1SettlementType = 0 Then
                            SettlementType = a.fn.큋퀿()
                        ElseIf CType(objScriptEquity, Utilities.NSESecurity).T1SettlementType = 1 Then
                            SettlementType = a.fn.큋큆()
                        End If

                    End If


                End If

            ElseIf nMarketSegmentID = Constants.General.MKT_EGR_VALUE Then

                ' For EGR, only ZALVITRO scripts supply an ISIN. Other exchanges get no settlement
                ' type.
                Dim objScriptFUT As Utilities.IScript = Global.큕.퀭.gobjSessionScript.GetScript(CInt(nMarketId), nToken, CInt(nMarketSegmentID))

                ' On EGR only the ISIN is set. The settlement slot below is therefore overwritten
                ' with a.fn.퀈().
                If objScriptFUT IsNot Nothing Then
                    If nMarketId = Constants.General.EX_ZALVITRO_VALUE Then

                        InstType = CType(objScriptFUT, Utilities.BSEEGR).ISIN

                    End If

                End If

            End If

            If nMarketSegmentID = Constants.General.MKT_EQUITY_VALUE OrElse nMarketSegmentID = Constants.General.MKT_EGR_VALUE Then
                Dim nPos As Integer = strExistingUpdatedPositions.IndexOf(a.fn.퀫퀕())

                ' Field names come from the first separator-terminated piece of the stored header
                ' segment. If no header was stored under mstrHeaderKey the segment is empty, Substring gets
                ' length -1 and throws, and the catch drops the update, so equity and EGR updates
                ' need a prior download.
                Dim szData As String = strExistingUpdatedPositions.Substring(0, strExistingUpdatedPositions.IndexOf(a.fn.퀫퀕(), 0))

                ' The header and the record are split on "|" and matched by index. Field i of the
                ' record takes the value for header name i, so the two must have the same layout.
                ' A header name beyond the record's length makes the assignment throw.
                Dim arrData As String() = szData.Split("|"c)

                Dim arrMessage As String() = strPosition.Split("|"c)

                Dim szITEM As String = a.fn.퀈()

                Dim nISI As Integer = -1

                Dim nStleType As Integer = -1

                ' Stops as soon as both the a.fn.퀂큟() and a.fn.큋퀎() columns have been filled.
                ' a.fn.큋퀎() is also the name used for the 큐큈 grid column in
                ' InitializeColumnIndexes.
                For nIndex = 0 To arrData.Length() - 1

                    szITEM = arrData(nIndex)
                    szITEM.Trim()
                    If szITEM = a.fn.퀂큟() Then
                        nISI = nIndex
                        arrMessage(nISI) = InstType
                        ' The record is rebuilt after each fill with the a.fn.큄() joiner, so
                        ' strPosition carries the new values into the cache.
                        strPosition = Join(arrMessage, a.fn.큄())

                        If nStleType <> -1 Then
                            Exit For
                        End If

                    End If
                    If szITEM = a.fn.큋퀎() Then

                        nStleType = nIndex
                        arrMessage(nStleType) = SettlementType
                        strPosition = Join(arrMessage, a.fn.큄())


                        If nISI <> -1 Then
                            Exit For
                        End If
                    End If
                Next

            End If
            Logger.WriteLog(a.fn.큋큂() & pstrMessage)

            ' Same rule as the batch parse: only a new token with non-blank underlying and token
            ' gets a fresh Hashtable and list. Otherwise the existing entry is extended.
            If strUnderlying.Trim() <> a.fn.퀈() AndAlso strToken.Trim() <> a.fn.퀈() AndAlso Global.큕.퀭.gobjNetPositionCache.ContainsKey _
                   (strToken) = False Then

                Dim positionHash As System.Collections.Hashtable = _
                         New System.Collections.Hashtable

                Dim lstPositions As List(Of String) = New List(Of String)


                lstPositions.Add(strPosition)

                positionHash.Add(strUnderlying, lstPositions)

                Global.큕.퀭.gobjNetPositionCache.Add(strToken, positionHash)
            Else
                Dim positionHash As System.Collections.Hashtable = _
                CType(Global.큕.퀭.gobjNetPositionCache(strToken), Hashtable)

                Dim lstPositions As List(Of String)

                ''Check whether the underlying is already present in the hashtable
                If positionHash.ContainsKey _
                       (strUnderlying) = True Then

                    lstPositions = CType _
                          (positionHash(strUnderlying), _
                           List(Of String))
                Else
                    lstPositions = New List(Of String)
                    positionHash.Add _
                            (strUnderlying, _
                             lstPositions)
                End If

                Dim positionExist As Boolean = False

                Dim position As String
                ' Each stored record is prefixed with the header piece so its market profile can
                ' be read by name, and its timestamp compared with the incoming one.
                For index As Integer = 0 To _
                    lstPositions.Count - 1 Step 1


                    If lstPositions(index) Is Nothing = False Then
                        positionExist = False
                        position = lstPositions(index)


                        Dim rsP As RecordSplitter.RecordHelper = _
                      New RecordSplitter.RecordHelper(strExistingUpdatedPositions & position)

                        Dim strCurrentMarketProfile As String = _
                             rsP.getFieldByName(1, a.fn.큖퀖(), 0)

                        Dim strReplacedCurrentMarketProfile As String = _
                       strCurrentMarketProfile.Replace(a.fn.퀈퀾(), a.fn.퀫퀕())

                        Dim rsMpCurrent As RecordSplitter.RecordHelper = _
                               New RecordSplitter.RecordHelper(strReplacedCurrentMarketProfile)

                        Dim szCurrentTimeStamp As String = _
                            rsMpCurrent.getField(5, 0)
                        ' Status, quantity and value are read from the incoming message os, not
                        ' from the stored record, so they are the same on every pass.
                        Dim strNewPositionStatus As String = os.getFieldByName(1, a.fn.큱큏(), 0)
                        Dim strNewPositionQty As String = _
                            os.getFieldByName(1, a.fn.퀖큘(), 0)
                        Dim nNewPositionQty As Integer = 0
                        ' A non-numeric quantity or value stays 0. A numeric one outside the
                        ' Integer range makes CType throw and drops the update.
                        If IsNumeric(strNewPositionQty) = True Then
                            nNewPositionQty = CType(strNewPositionQty, Integer)
                        End If
                        Dim strNewPositionValue As String = _
                            os.getFieldByName(1, a.fn.퀖퀡(), 0)
                        Dim nNewPositionValue As Integer = 0
                        If IsNumeric(strNewPositionValue) = True Then
                            nNewPositionValue = CType(strNewPositionValue, Integer)
                        End If
                        If szCurrentTimeStamp = szMarketProfileTimeStamp Then


                            ' On a timestamp match the record is first replaced, so a removal
                            ' below deletes the slot just updated.
                            lstPositions(index) = strPosition


                            ' A prefixed message always removes the matching record.
                            If strKey = a.fn.퀂큝() Then
                                lstPositions.RemoveAt(index)
                            Else
                                ' The string status is compared with 0 numerically. A non-numeric
                                ' status throws and the update is dropped.
                                If strNewPositionStatus = 0 Then

                                    ' Example: status 0, quantity 0 and value -50 removes the
                                    ' record. Status 0 with quantity 10 keeps the updated record.
                                    If nNewPositionQty <= 0 AndAlso nNewPositionValue <= 0 Then
                                        lstPositions.RemoveAt(index)

                                    End If
                                End If
                            End If
                            positionExist = True
                            Exit For

                        Else
                            positionExist = False
                        End If
                    Else
                        positionExist = False
                    End If
                Next

                ' A prefixed message with no matching timestamp is only logged. Removal never adds
                ' a record.
                If strKey = a.fn.퀂큝() AndAlso Not positionExist Then
                    Logger.WriteLog(a.fn.큋퀧())
                Else
                    ' A plain update with no timestamp match, including one for an empty list, is
                    ' appended as a new record.
                    If lstPositions Is Nothing = False AndAlso positionExist = False Then

                        lstPositions.Add _
                                (strPosition)
                    End If

                End If


            End If
            Logger.WriteLog(a.fn.큋큖() & strPosition)

            ' Reached only when no exception occurred. Otherwise the catch logs ex.Message and the
            ' function returns False.
            Return True
        Catch ex As Exception
            Logger.WriteLog(a.fn.큋퀁() & ex.Message)
        End Try

    End Function

#End Region ' Download Handling Functions


End Class

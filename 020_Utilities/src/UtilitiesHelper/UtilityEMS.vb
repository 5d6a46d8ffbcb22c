' Holds one shared set of exchange, market and segment names and ID tables. It uses them to fill
' and cross-check the exchange, market, segment, category, instrument and option-type choices in
' Windows Forms combos and observable collections. GetInstance hands out the single object, and
' InitializeEMS must load the tables before any method that indexes them runs. Names sit in three
' arrays with the 'all' entry at position 0, and table cells and IDs are read back as positions in
' those arrays. The change handlers clear and refill dependent combos from the tables, consulting
' ValidEMSCombination or ValidCategoryEMSCombination, which join IDs into text keys and search
' fixed lists.
Imports Constants
Imports Utilities.UtilitiesConstant
Imports System.Collections.ObjectModel
Imports System.Windows.Forms
Imports Infrastructure
Imports Constants.General
Imports CommonDialog


Namespace UtilitiesHelper
    ''' <summary>
    ''' Marked Serializable, so the name arrays, ID tables and fit flags travel with an instance.
    ''' The Shared singleton reference is not instance state and is not part of it.
    ''' </summary>
    <Serializable()>
    Public Class UtilityEMS

        ''' <summary>
        ''' Exchange display names by position, with strAllText at position 0. GetExchangeString
        ''' uses an exchange ID directly as a position here, and GetExchangeId reads intExchangeIDs
        ''' at the matched name's position. The order of this array must therefore line up with
        ''' both.
        ''' </summary>
        Dim strExchanges() As String = New String() {strAllText, EX_ZALVITRO, EX_NSE, EX_NCDEX, EX_NMCE, EX_MCX, EX_DGCX, EX_USE}
        ''' <summary>
        ''' Market names by position. GetMarketId returns a name's position as its ID, and
        ''' GetMarketString(id) returns strMarkets(id), so with this default array the ID 3 gives
        ''' MKT_COMMODITIES.
        ''' </summary>
        Dim strMarkets() As String = New String() {strAllText, MKT_EQUITY, MKT_DERIVATIVE, MKT_COMMODITIES, MKT_CURRENCY, MKT_EGR, MKT_SLB, MKT_OFS, MKT_DEBT, MKT_REPO}
        ''' <summary>
        ''' Segment names by position, with strAllText at 0. With this default array
        ''' SetSegmentId(combo, "2") shows SGT_FUTURES; the park segment IDs are never looked up
        ''' here but mapped to SGT_EQUITY_PARK by GetSegmentString.
        ''' </summary>
        Dim strSegments() As String = New String() {strAllText, SGT_EQUITY, SGT_FUTURES, SGT_OPTIONS, SGT_COMM_CASH, SGT_COMM_FUTURES, SGT_COMM_OPTIONS}

        ''' <summary>
        ''' Exchange IDs by position in strExchanges. The fill methods start at position 1 and treat
        ''' a 0 entry as an exchange that is not available.
        ''' </summary>
        Dim intExchangeIDs() As Integer = Nothing
        ''' <summary>
        ''' Exchange-by-market table: the row is the exchange ID and the column the market position.
        ''' A nonzero cell marks the market as available there, and the cell value itself is read as
        ''' a position in MARKETS when a name is needed.
        ''' </summary>
        Dim intMarketIDs(,) As Integer = Nothing
        ''' <summary>
        ''' Exchange-by-market-by-segment table. Cells are read as positions in SEGMENTS, so a 0
        ''' cell yields the position-0 name and is dropped wherever pblnAllFlag is False.
        ''' </summary>
        Dim intSegmentIDs(,,) As Integer = Nothing
        ''' <summary>
        ''' Exchange-by-market-by-category table. The third index is CInt of GetCategory's value,
        ''' and the code here only asks whether a cell is zero or not.
        ''' </summary>
        Dim intMapMarketID(,,) As Integer = Nothing
        ''' <summary>
        ''' Highest market column. Several loops run to it inclusive, so intMarketIDs and
        ''' intSegmentIDs need at least intMaxMarketID + 1 columns.
        ''' </summary>
        Dim intMaxMarketID As Integer
        ''' <summary>
        ''' Highest segment position. FillSegmentCombo, GetValidSegments and the instrument fillers
        ''' run up to it inclusive.
        ''' </summary>
        Dim intMaxSegmentID As Integer
        ''' <summary>
        ''' Created on the first GetInstance call and reused for every later call.
        ''' </summary>
        Private Shared objUtilitiesEMS As UtilityEMS
        Public dtInternalCPCodes As DataTable
        ''' <summary>The text of an exchange combo on which no exchange is chosen.</summary>
        Public Const Select_Exchange As String = "SELECT"
        ''' <summary>
        ''' The four fit flags are set in exclusive pairs by
        ''' clientMarginFitColumn/clientMarginFitHeader and FitColumnAll/FitHeaderAll. Nothing in
        ''' this class reads them.
        ''' </summary>
        Public UtilityblnfitColumn As Boolean
        Public UtilityblnfitHeader As Boolean
        Public UtilityblnfitColumnAll As Boolean
        Public UtilityblnfitHeaderAll As Boolean

        ''' <summary>
        ''' Private so that the only way to obtain an instance is GetInstance.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Creates the object on the first call and returns that same one afterwards, so every
        ''' caller shares one set of tables and fit flags.
        ''' </summary>
        Public Shared ReadOnly Property GetInstance() As UtilityEMS
            Get
                If objUtilitiesEMS Is Nothing Then
                    objUtilitiesEMS = New UtilityEMS()
                End If
                Return objUtilitiesEMS
            End Get
        End Property
        '***************************************************************************************
        '   Function        : Initialize EMS 
        '                   
        '                   : Initialize EMS Used in Application 
        Public Sub InitializeEMS(pArrExchangesID() As Integer, pArrMarketsID(,) As Integer, pArrSegmentsID(,,) As Integer, pintMaxMarketId As Integer, pintMaxSegmentId As Integer, pArrExMktCat(,,) As Integer)
            ' Stores the caller's arrays by reference, so later changes the caller makes to their
            ' cells are seen here. This must run before the methods that index the tables, since
            ' several read intExchangeIDs.Length without checking for Nothing.
            intExchangeIDs = pArrExchangesID
            intMarketIDs = pArrMarketsID
            intSegmentIDs = pArrSegmentsID
            ' The two maxima bound the market and segment loops and have to fit inside the second
            ' and third dimensions of the arrays passed in.
            intMaxMarketID = pintMaxMarketId
            intMaxSegmentID = pintMaxSegmentId
            intMapMarketID = pArrExMktCat
        End Sub
        '***************************************************************************************
        '   Function        : Properties of this class 
        '                   
        '                   : Properties of this class to get 
        Public Property EXCHANGES() As String()
            Get
                ' Returns the live array, so a caller that changes its elements changes the names
                ' every lookup in this class uses.
                Return strExchanges
            End Get
            Set(ByVal value As String())
                ' Replacing the array changes every name that GetExchangeId matches and
                ' GetExchangeString returns; positions must still line up with intExchangeIDs.
                strExchanges = value
            End Set
        End Property

        Public Property MARKETS() As String()
            Get
                Return strMarkets
            End Get
            Set(ByVal value As String())
                strMarkets = value
            End Set
        End Property
        Public Property SEGMENTS() As String()
            Get
                Return strSegments
            End Get
            Set(ByVal value As String())
                strSegments = value
            End Set
        End Property
        Public Property ValidExhangeIDs() As Integer()
            Get
                ' Returns the same array InitializeEMS stored, not a copy.
                Return intExchangeIDs
            End Get
            Set(ByVal value As Integer())
                intExchangeIDs = value
            End Set
        End Property
        Public Property ValidMarketIDs() As Integer(,)
            Get
                Return intMarketIDs
            End Get
            Set(ByVal value As Integer(,))
                intMarketIDs = value
            End Set
        End Property
        Public Property ValidSegmentIDs() As Integer(,,)
            Get
                Return intSegmentIDs
            End Get
            Set(ByVal value As Integer(,,))
                intSegmentIDs = value
            End Set
        End Property
        Public Property ValidExMktCat() As Integer(,,)
            Get
                Return intMapMarketID
            End Get
            Set(ByVal value As Integer(,,))
                intMapMarketID = value
            End Set
        End Property

        ''' <summary>
        ''' Bounds the market column loops; changing it without resizing the tables makes those
        ''' loops index past the arrays.
        ''' </summary>
        Public Property MAXMarketID() As Integer
            Get
                Return intMaxMarketID
            End Get
            Set(ByVal value As Integer)
                intMaxMarketID = value
            End Set
        End Property

        Public Property MAXSegmentID() As Integer
            Get
                Return intMaxSegmentID
            End Get
            Set(ByVal value As Integer)
                intMaxSegmentID = value
            End Set
        End Property

        ''' <summary>
        ''' Refills the market combo, and the segment combo when one is given, for the exchange
        ''' named in pcboExchange. With a category other than strAll and MarketNameFO, markets come
        ''' from intMapMarketID; otherwise they come from intMarketIDs. pblnAllFlag lets cells
        ''' holding 0 add the position-0 name. pblnShowDelivery lets delivery segment positions
        ''' through.
        ''' </summary>
        Public Sub OnExchangesChangedNEW(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, _
            Optional ByRef pcboSegment As ComboBox = Nothing, Optional ByVal pblnAllFlag As Boolean = True, _
            Optional ByRef pobjCategory As ComboBox = Nothing, Optional ByVal pblnShowDelivery As Boolean = False)
            Dim strExchangeID As String
            Dim i As Integer, j As Integer, k As Integer
            ' GetExchangeId gives "0" for strAll or for a name it cannot find, and either sends
            ' control into the all-exchanges branch below.
            strExchangeID = GetExchangeId(pcboExchange)

            '*---------------------------------------------------------*
            ' Remove previously loaded Markets and segments
            pcboMarket.Items.Clear()
            ' Text is reset together with the items, so the combo stops showing a market from the
            ' previous exchange.
            pcboMarket.Text = strAll
            If Not pcboSegment Is Nothing Then
                pcboSegment.Items.Clear()
                pcboSegment.Text = strAll
            End If
            ' MarketNameFO is the first market item in every case, ahead of anything read from the
            ' tables.
            pcboMarket.Items.Add(MarketNameFO)

            ' In this branch i and j are row and column positions, not IDs looked up from the
            ' tables.
            If strExchangeID = strAll OrElse strExchangeID = "0" Then
                ' Row 0 and column 0 are visited here too; the column loop runs to intMaxMarketID
                ' inclusive.
                For i = 0 To intExchangeIDs.Length - 1
                    For j = 0 To intMaxMarketID
                        ' The category test is repeated for each cell. With a real category the
                        ' market is found through intMapMarketID, and its name comes from
                        ' GetMarketString(j), which returns strAll for j = 0.
                        If Not pobjCategory Is Nothing AndAlso pobjCategory.Text <> strAll AndAlso pobjCategory.Text <> MarketNameFO Then
                            ' Add the market only if it corresponds to the category
                            If intMapMarketID(i, j, CInt(GetCategory(pobjCategory.Text.Trim))) <> 0 Then
                                ' Contains keeps one entry per name, because several exchanges can
                                ' offer the same market.
                                If Not pcboMarket.Items.Contains(GetMarketString(j)) Then
                                    pcboMarket.Items.Add(GetMarketString(j))
                                End If
                            End If
                            ' Add segments corresponding to the market 
                            If Not (pcboSegment Is Nothing) Then
                                ' Segments are walked for every cell in this branch, whether or
                                ' not the market passed the intMapMarketID test above. The third
                                ' table dimension must be at least SEGMENTS.Length long.
                                For k = 0 To SEGMENTS.Length - 1
                                    '**********************************************************
                                    If IS_DeliverySegment(k, strNO) Then
                                        ' IS_DeliverySegment is asked about the position k, not
                                        ' the segment ID stored in the cell; a delivery position
                                        ' is jumped over unless pblnShowDelivery is set.
                                        If pblnShowDelivery = False Then
                                            GoTo NotAppendingDeliverySegment
                                        End If
                                    End If
                                    '**********************************************************
                                    If ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text, SEGMENTS(intSegmentIDs(i, j, k)), MARKETS(intMarketIDs(i, j)), False) = strAll Then
                                        'Using this if only one segment has to be omitted 
                                        If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(i, j, k))) Then
                                            ' Here the category check has passed, and the name is
                                            ' the cell value read as a position in SEGMENTS. With
                                            ' pblnAllFlag False a 0 cell adds nothing, so the
                                            ' position-0 name cannot appear.
                                            If pblnAllFlag = True Then
                                                pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                            Else
                                                If intSegmentIDs(i, j, k) > 0 Then
                                                    pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                                End If
                                            End If
                                        End If
                                    End If
NotAppendingDeliverySegment:
                                Next
                            End If
                        Else
                            ' No category filter applies, and the market name is the cell value
                            ' read as a position in MARKETS. Example: intMarketIDs(2, 0..3) = {0,
                            ' 1, 0, 3} adds MARKETS(0), MARKETS(1) and MARKETS(3) when pblnAllFlag
                            ' is True, but only MARKETS(1) and MARKETS(3) when it is False.
                            If Not pcboMarket.Items.Contains(MARKETS(intMarketIDs(i, j))) Then
                                If pblnAllFlag = True Then
                                    pcboMarket.Items.Add(MARKETS(intMarketIDs(i, j)))
                                Else
                                    If intMarketIDs(i, j) > 0 Then
                                        pcboMarket.Items.Add(MARKETS(intMarketIDs(i, j)))
                                    End If
                                End If
                            End If
                            If Not pcboSegment Is Nothing Then
                                ' This is the same segment walk as in the category branch, without
                                ' the ValidCategoryEMSCombination test.
                                For k = 0 To SEGMENTS.Length - 1
                                    ' Hide the delivery segments in Allocation
                                    If IS_DeliverySegment(k, strNO) Then
                                        If pblnShowDelivery = False Then
                                            GoTo NotAppendingDelivery
                                        End If
                                    End If
                                    '*******************************************************
                                    If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(i, j, k))) Then
                                        If pblnAllFlag = True Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                        Else
                                            If intSegmentIDs(i, j, k) > 0 Then
                                                pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                            End If
                                        End If
                                    End If
NotAppendingDelivery:
                                Next
                            End If
                        End If
                    Next
                Next
            Else
                ' The exchange ID is used directly as the table row, so an ID must equal its row
                ' position. The market loop here is bounded by MARKETS.Length rather than
                ' intMaxMarketID.
                i = CInt(strExchangeID)
                For j = 0 To MARKETS.Length - 1
                    ' The category test mirrors the one in the all-exchanges branch, but the
                    ' segment walk that follows in this branch ignores the category.
                    If Not (pobjCategory Is Nothing) AndAlso pobjCategory.Text <> strAll AndAlso pobjCategory.Text <> MarketNameFO Then
                        If intMapMarketID(i, j, CInt(GetCategory(pobjCategory.Text.Trim))) <> 0 Then
                            If Not pcboMarket.Items.Contains(GetMarketString(j)) Then
                                pcboMarket.Items.Add(GetMarketString(j))
                            End If
                        End If
                    Else
                        If Not pcboMarket.Items.Contains(MARKETS(intMarketIDs(i, j))) Then
                            If pblnAllFlag = True Then
                                pcboMarket.Items.Add(MARKETS(intMarketIDs(i, j)))
                            Else
                                If intMarketIDs(i, j) > 0 Then
                                    pcboMarket.Items.Add(MARKETS(intMarketIDs(i, j)))
                                End If
                            End If
                        End If
                    End If
                    ' Segments are gathered for every market position of the chosen row, whether
                    ' or not that market was added above.
                    If Not pcboSegment Is Nothing Then
                        For k = 0 To SEGMENTS.Length - 1
                            ' Hide the delivery segments in Allocation
                            If IS_DeliverySegment(k, strNO) Then
                                If pblnShowDelivery = False Then
                                    GoTo NotAppending
                                End If
                            End If
                            '*******************************************************
                            If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(i, j, k))) Then
                                If pblnAllFlag = True Then
                                    pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                Else
                                    If intSegmentIDs(i, j, k) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                    End If
                                End If
                            End If
NotAppending:
                        Next
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Fills pCollection with the market names of one exchange: each column position whose cell
        ''' in that exchange's row is nonzero. The exchange name goes through GetExchangeId, so a
        ''' name it cannot match selects row 0.
        ''' </summary>
        Public Sub FillMarketObservableCollection(ByRef pCollection As ObservableCollection(Of String), Optional ByVal pstrExSelected As String = "", Optional ByVal pblnAddBlankValue As Boolean = True)
            Dim strExID As String
            Dim intexID As Integer
            Dim i As Integer
            Dim j As Integer

            ' The collection is cleared first, so the caller's earlier items are lost.
            pCollection.Clear()

            If pblnAddBlankValue Then
                ' The blank entry is the position-0 market name.
                pCollection.Add(strMarkets(0))
            End If

            strExID = GetExchangeId(pstrExSelected)
            ' CInt turns the returned ID text into the row index used below.
            intexID = CInt(strExID)

            If Not intExchangeIDs Is Nothing Then
                ' The body reads row intexID, not i, so each pass of the outer loop tests the same
                ' row and Contains keeps repeats out. With a single exchange entry the loop adds
                ' nothing.
                For i = 1 To intExchangeIDs.Length - 1
                    For j = 1 To intMaxMarketID
                        ' An Integer used in If is True when nonzero. The added name is
                        ' strMarkets(j), the column's own name, not the cell value.
                        If intMarketIDs(intexID, j) Then
                            If Not pCollection.Contains(strMarkets(j)) Then
                                pCollection.Add(strMarkets(j))
                            End If
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Fills pCollection with the exchange names at positions 1 and up whose intExchangeIDs
        ''' entry is nonzero. Example: intExchangeIDs = {0, 1, 0, 3} with pblnAddBlankValue gives
        ''' strExchanges(0), strExchanges(1) and strExchanges(3).
        ''' </summary>
        Public Sub FillExchangeObservableCollection(ByRef pCollection As ObservableCollection(Of String), Optional ByVal pblnAddBlankValue As Boolean = True)
            Dim i As Integer
            If Not pCollection Is Nothing Then
                pCollection.Clear()
            End If
            If pblnAddBlankValue Then
                pCollection.Add(strExchanges(0))
            End If
            If Not (intExchangeIDs Is Nothing) Then
                ' With only position 0 present, nothing beyond the blank entry can be added.
                If intExchangeIDs.Length > 1 Then
                    For i = 1 To intExchangeIDs.Length - 1
                        If intExchangeIDs(i) Then
                            pCollection.Add(strExchanges(i))
                        End If
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Builds market and segment name lists into strMktlst and strSegmentlst, which must be
        ''' passed in non-null (strSegmentlst only with pblnSegmentFlag set); the function itself
        ''' returns Nothing. No duplicate check is made, so a name appears once per cell that
        ''' yields it.
        ''' </summary>
        Public Function GetDataFromExchangeChanged(ByVal lstrExchange As String, Optional ByVal pblnSegmentFlag As Boolean = False, Optional ByVal pblnAllFlag As Boolean = True, Optional ByVal pblstrCategory As String = "", Optional ByVal pblnShowDelivery As Boolean = False, Optional ByRef strMktlst As ArrayList = Nothing, Optional ByRef strSegmentlst As ArrayList = Nothing) As DataSet

            ' Results are appended to the caller's lists without clearing them first, so repeated
            ' calls accumulate entries.
            Dim i As Integer, k As Integer
            Dim objDt As New DataTable
            Dim strExchangeID As String
            Dim intExchangeID As Integer
            ' The exchange name becomes an ID. "0", from strAll or an unmatched name, selects the
            ' walk over every row.
            strExchangeID = GetExchangeId(lstrExchange)
            If strExchangeID = strAll OrElse strExchangeID = "0" Then
                ' This is the same table walk as OnExchangesChangedNEW: i covers every row
                ' including 0, and k covers columns 0 to intMaxMarketID.
                For i = 0 To intExchangeIDs.Length - 1
                    For k = 0 To intMaxMarketID
                        ' In this branch the category text is compared without a Nothing check,
                        ' unlike the named-exchange branch below.
                        If pblstrCategory <> strAll AndAlso pblstrCategory <> MarketNameFO Then
                            ' Add the market only if it corresponds to the category
                            If intMapMarketID(i, k, CInt(GetCategory(pblstrCategory))) <> 0 Then
                                ' GetMarketString(k) returns strAll for k = 0 and for a position
                                ' IsValidMarket rejects, so strAll itself can enter strMktlst.
                                strMktlst.Add(GetMarketString(k))
                            End If
                            ' Add segments corresponding to the market 
                            If pblnSegmentFlag = True Then
                                Dim j As Integer
                                For j = 0 To SEGMENTS.Length - 1
                                    '**********************************************************
                                    If IS_DeliverySegment(j, strNO) Then
                                        If pblnShowDelivery = False Then
                                            GoTo NotAppending1
                                        End If
                                    End If
                                    '**********************************************************
                                    If ValidCategoryEMSCombination(pblstrCategory, lstrExchange, SEGMENTS(intSegmentIDs(i, k, j)), MARKETS(intMarketIDs(i, k)), False) = strAll Then
                                        'Using this if only one segment has to be omitted 
                                        If pblnAllFlag = True Then
                                            ' Reached only after the category combination check;
                                            ' pblnAllFlag True keeps cells holding 0, and each of
                                            ' those adds SEGMENTS(0).
                                            strSegmentlst.Add(SEGMENTS(intSegmentIDs(i, k, j)))
                                        Else
                                            If intSegmentIDs(i, k, j) > 0 Then
                                                strSegmentlst.Add(SEGMENTS(intSegmentIDs(i, k, j)))
                                            End If
                                        End If
                                    End If
NotAppending1:
                                Next
                            End If
                        Else
                            If pblnAllFlag = True Then
                                ' The market name comes from the cell value; with pblnAllFlag
                                ' False a 0 cell adds nothing.
                                strMktlst.Add(MARKETS(intMarketIDs(i, k)))
                            Else
                                If intMarketIDs(i, k) > 0 Then
                                    strMktlst.Add(MARKETS(intMarketIDs(i, k)))
                                End If
                            End If
                            If pblnSegmentFlag = True Then
                                Dim l As Integer
                                For l = 0 To SEGMENTS.Length - 1
                                    ' Hide the delivery segments in Allocation
                                    If IS_DeliverySegment(l, strNO) Then
                                        ' The delivery test uses the position l, not the cell's
                                        ' segment ID.
                                        If pblnShowDelivery = False Then
                                            GoTo NotAppending
                                        End If
                                    End If
                                    '*******************************************************
                                    If pblnAllFlag = True Then
                                        strSegmentlst.Add(SEGMENTS(intSegmentIDs(i, k, l)))
                                    Else
                                        If intSegmentIDs(i, k, l) > 0 Then
                                            strSegmentlst.Add(SEGMENTS(intSegmentIDs(i, k, l)))
                                        End If
                                    End If
NotAppending:
                                Next l
                            End If
                        End If
                    Next k
                Next i
            Else
                ' The ID is the row index here too, and k runs over MARKETS.Length positions.
                intExchangeID = CInt(strExchangeID)
                For k = 0 To MARKETS.Length - 1
                    ' This branch checks the category for Nothing before comparing it.
                    If Not (pblstrCategory Is Nothing) AndAlso pblstrCategory <> strAll AndAlso pblstrCategory <> MarketNameFO Then
                        If intMapMarketID(intExchangeID, k, CInt(GetCategory(pblstrCategory.Trim))) <> 0 Then
                            strMktlst.Add(GetMarketString(k))
                        End If
                    Else
                        If pblnAllFlag = True Then
                            strMktlst.Add(MARKETS(intMarketIDs(intExchangeID, k)))
                        Else
                            If intMarketIDs(intExchangeID, k) > 0 Then
                                strMktlst.Add(MARKETS(intMarketIDs(intExchangeID, k)))
                            End If
                        End If
                    End If
                    ' Segments are appended only when pblnSegmentFlag is set, as in the other
                    ' branch.
                    If pblnSegmentFlag = True Then
                    For l As Integer = 0 To SEGMENTS.Length - 1

                        ' Hide the delivery segments in Allocation
                        If IS_DeliverySegment(l, strNO) Then
                            If pblnShowDelivery = False Then
                                ' Continue For skips a delivery position the same way the GoTo
                                ' labels do in the other loops.
                                Continue For
                            End If
                        End If
                        '*******************************************************
                        If pblnAllFlag = True Then
                            strSegmentlst.Add(SEGMENTS(intSegmentIDs(intExchangeID, k, l)))
                        Else
                            If intSegmentIDs(intExchangeID, k, l) > 0 Then
                                strSegmentlst.Add(SEGMENTS(intSegmentIDs(intExchangeID, k, l)))
                            End If
                        End If
                    Next l
                    End If
                Next k
            End If

        End Function
        ''' <summary>
        ''' Refills the segment combo from the current exchange and market. Each 'all' choice
        ''' becomes 0, giving four cases: both all, exchange only, market only, or both chosen. In
        ''' the table cases, pblnAllFlag True admits the first name that passes the delivery filter
        ''' unconditionally and is then set False. Later names need a nonzero cell. Being ByVal,
        ''' that reset does not reach the caller.
        ''' </summary>
        Public Sub OnMarketChangedNEW(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcboSegment As ComboBox, Optional ByVal pblnAllFlag As Boolean = True, Optional ByVal pcboCategory As ComboBox = Nothing, Optional ByVal pblnShowDelivery As Boolean = False)

            Dim intExchangeID As Integer, intMarketID As Integer
            Dim strExchangeID As String, strMarketID As String
            Dim i As Integer
            pcboSegment.Items.Clear()
            ' GetExchangeId returns "0" rather than strAll for the 'all' choice, so both the
            ' strAll test and CInt("0") end at 0.
            strExchangeID = GetExchangeId(pcboExchange)
            If strExchangeID.Trim() = strAll Then
                intExchangeID = 0
            Else
                intExchangeID = CInt(strExchangeID)
            End If
            ' GetMarketId returns the market's position in strMarkets, and that position is used
            ' as the table column.
            strMarketID = GetMarketId(pcboMarket)
            If strMarketID.Trim() = strAll Then
                intMarketID = 0
            Else
                intMarketID = CInt(strMarketID)
            End If

            ' When neither is chosen, a category combo leads to testing each segment position
            ' against the category alone. Without one, FillSegmentCombo builds the union over the
            ' whole table, with pblnAllFlag standing in as its blank-value switch.
            If intMarketID = 0 AndAlso intExchangeID = 0 Then
                If Not (pcboCategory Is Nothing) Then
                    For i = 0 To SEGMENTS.Length - 1
                        ' Exchange and market go in as strAll, so only the category-segment pair
                        ' is checked, and a category of strAll lets every segment through.
                        If ValidCategoryEMSCombination(pcboCategory.Text, _
                                                       strAll, _
                                                       SEGMENTS(i), strAll) = strAll Then
                            ' Delivery positions are added only with pblnShowDelivery. No Contains
                            ' check is made, because each position is visited once.
                            If Not IS_DeliverySegment(i, strNO) Then
                                pcboSegment.Items.Add(strSegments(i))
                            ElseIf pblnShowDelivery = True Then
                                pcboSegment.Items.Add(strSegments(i))
                            End If
                        End If
                    Next
                Else
                    '*************************************************************************
                    '' fill on the basis of the EMS
                    '*************************************************************************
                    FillSegmentCombo(pcboSegment, pblnAllFlag, pblnShowDelivery)
                End If
            ElseIf intMarketID = 0 AndAlso intExchangeID <> 0 Then
                ' Exchange chosen, market all: every column from 0 to intMaxMarketID of the
                ' exchange's row is walked.
                Dim j As Integer

                ' j is a table column and runs to intMaxMarketID inclusive.
                For j = 0 To intMaxMarketID
                    For i = 0 To SEGMENTS.Length - 1
                        ' Delivery is judged by the position i, not by the segment ID in the cell.
                        If Not IS_DeliverySegment(i, strNO) OrElse pblnShowDelivery Then
                            If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(intExchangeID, j, i))) Then
                                If Not pcboCategory Is Nothing Then
                                    If pcboCategory.Text <> strAll AndAlso pcboCategory.Text <> MarketNameFO Then
                                        ' The first segment added skips the category check. Once
                                        ' pblnAllFlag is cleared, each later one must pass
                                        ' ValidCategoryEMSCombination and have a nonzero cell.
                                        ' Example: if cell (ex, 0, 0) holds 0, SEGMENTS(0) is
                                        ' added first, and zero cells are dropped from then on.
                                        If pblnAllFlag = True Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                            pblnAllFlag = False
                                        Else
                                            If ValidCategoryEMSCombination(pcboCategory.Text, pcboExchange.Text, SEGMENTS(intSegmentIDs(intExchangeID, j, i)), pcboMarket.Text, False) = strAll Then
                                                If intSegmentIDs(intExchangeID, j, i) > 0 Then
                                                    pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                                End If
                                            End If
                                        End If
                                    Else

                                        If pblnAllFlag = True Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                            pblnAllFlag = False
                                        Else
                                            If intSegmentIDs(intExchangeID, j, i) > 0 Then
                                                pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                            End If
                                        End If
                                    End If
                                Else
                                    If pblnAllFlag = True Then
                                        pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                        pblnAllFlag = False
                                    Else
                                        If intSegmentIDs(intExchangeID, j, i) > 0 Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    Next

                Next

            Else

                ' Market chosen, exchange all: that column is walked over every exchange row, with
                ' no category test.
                If intExchangeID = 0 AndAlso intMarketID <> 0 Then

                    Dim j As Integer
                    ' j is a table row and runs over every exchange row.
                    For j = 0 To intExchangeIDs.Length - 1
                        For i = 0 To SEGMENTS.Length - 1
                            If Not IS_DeliverySegment(i, strNO) OrElse pblnShowDelivery Then
                                If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(j, intMarketID, i))) Then
                                    If pblnAllFlag = True Then
                                        pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(j, intMarketID, i)))
                                        pblnAllFlag = False
                                    Else
                                        If intSegmentIDs(j, intMarketID, i) > 0 Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(j, intMarketID, i)))
                                        End If
                                    End If
                                End If
                            End If
                        Next

                    Next
                Else
                    ' Both chosen: only the single cell (intExchangeID, intMarketID) is read,
                    ' across its segment positions.
                    For i = 0 To SEGMENTS.Length - 1
                        If IS_DeliverySegment(i, strNO) Then
                            If pblnShowDelivery = False Then
                                GoTo NotAppending
                            End If
                        End If
                        If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(intExchangeID, intMarketID, i))) Then
                            If pblnAllFlag = True Then
                                pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, intMarketID, i)))
                                pblnAllFlag = False
                            Else
                                If intSegmentIDs(intExchangeID, intMarketID, i) > 0 Then
                                    pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, intMarketID, i)))
                                End If
                            End If
                        End If
NotAppending:
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Adds the exchanges, markets and segments valid for the category without first clearing
        ''' the exchange and market combos. Items already present stay.
        ''' </summary>
        Public Sub OnCategoryChangedNEW(ByRef pcboCategory As ComboBox, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcbosegment As ComboBox, Optional ByVal pblnShowDelivery As Boolean = False)

            Dim strCategory As String
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            ' The category text is passed on untrimmed; ValidCategoryEMSCombination trims it only
            ' when calling GetCategory.
            strCategory = pcboCategory.Text()
            '*---------------------------------------------------------*
            ' Remove previously loaded segments
            If Not pcbosegment Is Nothing Then
                pcbosegment.Items.Clear()
            End If
            ' i is used as an exchange ID through GetExchangeString and runs over every exchange
            ' position.
            For i = 0 To strExchanges.Length - 1
                ' GetExchangeString(i) returns strAll for any position that is not a valid
                ' exchange ID, position 0 included. An strAll exchange always passes this check,
                ' so strAll itself can be added to the exchange combo.
                If ValidCategoryEMSCombination(strCategory, GetExchangeString(i), strAll, strAll) = strAll Then
                    If Not pcboExchange.Items.Contains(GetExchangeString(i)) Then
                        pcboExchange.Items.Add(GetExchangeString(i))
                    End If
                        ' Markets and segments are gathered for every valid exchange and market,
                        ' whether the combos held them already or not.
                        For j = 0 To strMarkets.Length - 1
                            ' Markets are named by position through GetMarketString, so position 0
                            ' and invalid positions also turn into strAll here.
                            If ValidCategoryEMSCombination(strCategory, GetExchangeString(i), strAll, GetMarketString(j)) = strAll Then
                                If Not pcboMarket.Items.Contains(GetMarketString(j)) Then
                                    pcboMarket.Items.Add(GetMarketString(j))
                                End If

                                    For k = 0 To SEGMENTS.Length - 1
                                        '**********************************************************
                                        If IS_DeliverySegment(k, strNO) Then
                                            If pblnShowDelivery = False Then
                                                GoTo NotAppending
                                            End If
                                        End If
                                        '**********************************************************
                                        If ValidCategoryEMSCombination(strCategory, GetExchangeString(i), SEGMENTS(k), GetMarketString(j)) = strAll Then
                                            ' SEGMENTS(k) is the name at position k. Because the
                                            ' check uses all three names, a segment is added when
                                            ' any valid exchange and market pair accepts it.
                                            If Not pcbosegment Is Nothing Then
                                                If Not pcbosegment.Items.Contains(strSegments(k)) Then
                                                    pcbosegment.Items.Add(strSegments(k))
                                                End If
                                            End If
                                        End If
NotAppending:
                                    Next
                            End If
                        Next
                End If
            Next
            ' Removes one empty-string entry from each combo if present; every other entry,
            ' including any strAll, stays.
            If Not pcboExchange Is Nothing Then
                pcboExchange.Items.Remove(String.Empty)
            End If
            If Not pcboMarket Is Nothing Then
                pcboMarket.Items.Remove(String.Empty)
            End If
            If Not pcbosegment Is Nothing Then
                pcbosegment.Items.Remove(String.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Lists the exchanges and markets that have a nonzero intMapMarketID cell for Category,
        ''' which is used as the third index as is. Row 0 is skipped, and k runs to intMaxMarketID
        ''' inclusive.
        ''' </summary>
        Public Sub FillCategoryExchgMktCombo(ByRef Category As Integer, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox)
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            ' Remove previously loaded Exchanges And Markets 
            pcboExchange.Items.Clear()
            pcboMarket.Items.Clear()
            ' MarketNameFO heads both lists.
            pcboExchange.Items.Add(MarketNameFO)
            pcboMarket.Items.Add(MarketNameFO)

            For j = 1 To intExchangeIDs.Length - 1
                For k = 1 To intMaxMarketID
                    ' i is not used in the body, so the same cell (j, k, Category) is tested once
                    ' per pass and Contains stops the repeats. intMapMarketID.Length counts every
                    ' element of the three-dimensional table.
                    For i = 1 To intMapMarketID.Length - 1
                        ' A nonzero cell means the category offers market k on exchange j. The
                        ' names come from those positions through GetExchangeString and
                        ' GetMarketString.
                        If intMapMarketID(j, k, Category) Then
                            If Not pcboExchange.Items.Contains(GetExchangeString(j)) Then
                                pcboExchange.Items.Add(GetExchangeString(j))
                            End If
                            If Not pcboMarket.Items.Contains(GetMarketString(k)) Then
                                pcboMarket.Items.Add(GetMarketString(k))
                            End If
                        End If
                    Next
                Next
            Next

        End Sub

        ''' <summary>
        ''' Combo form of FillExchangeObservableCollection. The combo is cleared before the Nothing
        ''' check on the IDs, so it ends empty, or with only the blank entry, when InitializeEMS has
        ''' not run.
        ''' </summary>
        Public Sub FillExchangeCombo(ByRef pcboExchange As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True)
            Dim i As Integer
            pcboExchange.Items.Clear()
            If pblnAddBlankValue Then
                pcboExchange.Items.Add(strExchanges(0))
            End If
            If Not (intExchangeIDs Is Nothing) Then
                If intExchangeIDs.Length > 1 Then
                    For i = 1 To intExchangeIDs.Length - 1
                        If intExchangeIDs(i) Then
                            pcboExchange.Items.Add(strExchanges(i))
                        End If
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Builds the union of markets over all exchanges: column j is listed when any row from 1
        ''' up has a nonzero cell in it, and it is named strMarkets(j). Example: rows {0, 1, 0} and
        ''' {0, 0, 2} give strMarkets(1) and strMarkets(2).
        ''' </summary>
        Public Sub FillMarketCombo(ByRef pcboMarket As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True)
            Dim i As Integer
            Dim j As Integer
            pcboMarket.Items.Clear()
            If pblnAddBlankValue Then
                pcboMarket.Items.Add(strMarkets(0))
            End If
            If Not (intExchangeIDs Is Nothing) Then
                For i = 1 To intExchangeIDs.Length - 1
                    For j = 1 To intMaxMarketID
                        If intMarketIDs(i, j) Then
                            If Not pcboMarket.Items.Contains(strMarkets(j)) Then
                                pcboMarket.Items.Add(strMarkets(j))
                            End If
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Builds the union of segments over all exchanges and markets, positions 1 to
        ''' intMaxSegmentID, each named by its position k. Delivery positions are skipped unless
        ''' pblnShowDelivery is set.
        ''' </summary>
        Public Sub FillSegmentCombo(ByRef pcboSegment As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True, Optional ByVal pblnShowDelivery As Boolean = False)
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            pcboSegment.Items.Clear()
            If pblnAddBlankValue Then
                pcboSegment.Items.Add(strSegments(0))
            End If
            If Not (intExchangeIDs Is Nothing) Then
                For i = 1 To intExchangeIDs.Length - 1
                    For j = 1 To intMaxMarketID
                        For k = 1 To intMaxSegmentID
                            ' The delivery test runs before the table read and uses the position k
                            ' itself.
                            If IS_DeliverySegment(k, strNO) Then
                                If pblnShowDelivery = False Then
                                    GoTo NotAppending
                                End If
                            End If
                            ' Only whether the cell is nonzero matters; the name is
                            ' strSegments(k), not the cell value read as a position.
                            If intSegmentIDs(i, j, k) Then
                                If Not pcboSegment.Items.Contains(strSegments(k)) Then
                                    pcboSegment.Items.Add(strSegments(k))
                                End If
                            End If
NotAppending:
                        Next
                    Next
                Next
            End If
        End Sub

        Public Function IS_DeliverySegmentName(ByVal pstrSegmentName As String) As Boolean
            Dim intSegmentid As Integer
            ' The name becomes its position through GetSegmentId, so strAll or an unknown name
            ' tests position 0, always with the strNO flag.
            intSegmentid = CInt(GetSegmentId(pstrSegmentName))
            IS_DeliverySegmentName = IS_DeliverySegment(intSegmentid, strNO)

        End Function

        ''' <summary>
        ''' Returns True for the five delivery constants. The equity ID counts only when the flag
        ''' equals strYES. SGT_EQUITY_MTF and SGT_EQUITY_PTST return True whatever the flag, since
        ''' their unflagged tests come before the flagged ones.
        ''' </summary>
        Public Shared Function IS_DeliverySegment(ByVal pintSegmentID As Integer, Optional ByVal pstrIntradeDeliveryFlag As String = "N") As Boolean
            If pintSegmentID = SGT_FUTURES_DELIVERY_VALUE OrElse _
            pintSegmentID = SGT_OPTIONS_DELIVERY_VALUE OrElse _
            pintSegmentID = SGT_COMM_CASH_DELIVERY_VALUE OrElse _
            pintSegmentID = SGT_COMM_FUTURES_DELIVERY_VALUE OrElse _
            pintSegmentID = SGT_COMM_OPTIONS_DELIVERY_VALUE Then
                Return True
            ElseIf pintSegmentID = SGT_EQUITY_VALUE AndAlso pstrIntradeDeliveryFlag = strYES Then
                Return True
            ElseIf pintSegmentID = SGT_EQUITY_MTF Then
                Return True
            ElseIf pintSegmentID = SGT_EQUITY_PTST Then
                Return True
            ElseIf pintSegmentID = SGT_EQUITY_MTF AndAlso pstrIntradeDeliveryFlag = strMTF_INTRADAY_DELIVERY_FLAG Then
                Return True
            ElseIf pintSegmentID = SGT_EQUITY_PTST AndAlso pstrIntradeDeliveryFlag = strPT_INTRADAY_DELIVERY_FLAG Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Fills the combo with instrument names for every segment ID from 1 to intMaxSegmentID
        ''' that ValidEMSCombination accepts together with the given exchange and market IDs. Names
        ''' are added as returned, with no duplicate check.
        ''' </summary>
        Public Sub FillInstrumentNamesBasedOnExchangeNMarket(ByRef pcboInstrumentName As ComboBox, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pblnAddBlankValue As Boolean = False)
            Dim intCnt As Integer
            Dim lstrSegmentId As String = strAll
            Dim lstrSegment As String = strAll
            Dim lstrExchange As String
            Dim lstrMarket As String

            pcboInstrumentName.Items.Clear()
            If pblnAddBlankValue Then
                pcboInstrumentName.Items.Add(strAll)
            End If

            ' IDs become names because ValidEMSCombination works on names, and an invalid or zero
            ' ID becomes strAll, meaning unset. Example: exchange "0" and market "0" leave only
            ' the segment set, so every segment passes.
            lstrExchange = GetExchangeString(pstrExchangeId)
            lstrMarket = GetMarketString(pstrMarketId)

            For intCnt = 1 To intMaxSegmentID
                lstrSegmentId = intCnt.ToString()
                ' GetSegmentString maps the park IDs to SGT_EQUITY_PARK. An ID past the end of
                ' strSegments comes back as strAll, which also passes.
                lstrSegment = GetSegmentString(lstrSegmentId)
                If ValidEMSCombination(lstrExchange, lstrSegment, lstrMarket) = strAll Then
                    ' The instrument list depends only on the segment ID and the market ID, not on
                    ' the exchange.
                    pcboInstrumentName.Items.AddRange(GetInstrumentNameBasedOnSegment(CStr(intCnt), pstrMarketId))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Array form of the Sub above: the same test, with results gathered in an ArrayList.
        ''' </summary>
        Public Function FillInstrumentNamesBasedOnExchangeNMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pblnAddBlankValue As Boolean = False) As String()
            Dim arrlstInstruments As New ArrayList()
            Dim intCnt As Integer
            Dim lstrSegmentId As String = strAll
            Dim lstrSegment As String = strAll
            Dim lstrExchange As String
            Dim lstrMarket As String

            If pblnAddBlankValue Then
                arrlstInstruments.Add(strAll)
            End If

            lstrExchange = GetExchangeString(pstrExchangeId)
            lstrMarket = GetMarketString(pstrMarketId)

            For intCnt = 1 To intMaxSegmentID
                lstrSegmentId = intCnt.ToString()
                lstrSegment = GetSegmentString(lstrSegmentId)
                If ValidEMSCombination(lstrExchange, lstrSegment, lstrMarket) = strAll Then
                    arrlstInstruments.AddRange(GetInstrumentNameBasedOnSegment(CStr(intCnt), pstrMarketId))
                End If
            Next

            ' ToArray(GetType(String)) returns an Array, which VB converts to String() on return.
            Return arrlstInstruments.ToArray(GetType(String))
        End Function

        ''' <summary>
        ''' Fills the option type combo for an exchange ID and instrument name, then selects the
        ''' first item. The first StartsWith prefix that matches decides. Call and put spread types
        ''' are added only for ZALVITRO with bIsSpread, and only for index, stock and currency options.
        ''' </summary>
        Public Sub FillOptionTypesBasedOnExchange(ByRef pcboOptionType As ComboBox, ByVal pstrExchangeId As String, Optional ByVal pstrInstrumentName As String = "", Optional ByVal pblnFirstValueBlank As Boolean = False, Optional ByVal pblnGoverEnableDisable As Boolean = True, Optional ByVal bIsSpread As Boolean = False)
            Dim arrlstOptionTypes As New ArrayList()

            pcboOptionType.Items.Clear()
            ' The combo is re-enabled on every call, so a disable from an earlier call does not
            ' carry over.
            pcboOptionType.Enabled = True

            If pblnFirstValueBlank Then

                arrlstOptionTypes.Add(strAll)

            End If
            ' Exchange IDs are compared as text with the value constants, except EX_USE, whose ID
            ' is looked up by name through GetExchangeId.
            If pstrExchangeId = EX_ZALVITRO_VALUE OrElse pstrExchangeId = EX_NSE_VALUE OrElse pstrExchangeId = EX_MCX_VALUE OrElse _
            pstrExchangeId = EX_DGCX_VALUE OrElse pstrExchangeId = EX_NCDEX_VALUE OrElse pstrExchangeId = GetExchangeId(EX_USE) Then
                If pstrInstrumentName IsNot Nothing AndAlso pstrInstrumentName.Length > 0 Then
                    ' Index, stock and currency option prefixes get European and American, plus
                    ' the spread types under the summary's rule. The INSTRUMENT_NAME_OPTION_IRT,
                    ' IRD and IRC prefixes get the same two types but never the spreads.
                    If pstrInstrumentName.StartsWith(INSTRUMENT_NAME_INDEX) Then
                        arrlstOptionTypes.Add(OPTION_TYPE_EUROPEAN)
                        arrlstOptionTypes.Add(OPTION_TYPE_AMERICAN)

                        If pstrExchangeId = EX_ZALVITRO_VALUE AndAlso bIsSpread Then
                            arrlstOptionTypes.Add(OPTION_TYPE_CALL_SPREAD)
                            arrlstOptionTypes.Add(OPTION_TYPE_PUT_SPREAD)
                        End If
                    ElseIf pstrInstrumentName.StartsWith(INSTRUMENT_NAME_STOCK) Then
                        arrlstOptionTypes.Add(OPTION_TYPE_EUROPEAN)
                        arrlstOptionTypes.Add(OPTION_TYPE_AMERICAN)

                        If pstrExchangeId = EX_ZALVITRO_VALUE AndAlso bIsSpread Then
                            arrlstOptionTypes.Add(OPTION_TYPE_CALL_SPREAD)
                            arrlstOptionTypes.Add(OPTION_TYPE_PUT_SPREAD)
                        End If
                    ElseIf pstrInstrumentName.StartsWith(INSTRUMENT_TYPE_OPTION_CURR) Then
                        arrlstOptionTypes.Add(OPTION_TYPE_EUROPEAN)
                        arrlstOptionTypes.Add(OPTION_TYPE_AMERICAN)
                        If pstrExchangeId = EX_ZALVITRO_VALUE AndAlso bIsSpread Then

                            arrlstOptionTypes.Add(OPTION_TYPE_CALL_SPREAD)
                            arrlstOptionTypes.Add(OPTION_TYPE_PUT_SPREAD)
                        End If

                    ElseIf pstrInstrumentName.StartsWith(INSTRUMENT_NAME_OPTION_IRT) Then
                        arrlstOptionTypes.Add(OPTION_TYPE_EUROPEAN)
                        arrlstOptionTypes.Add(OPTION_TYPE_AMERICAN)
                    ElseIf pstrInstrumentName.StartsWith(INSTRUMENT_NAME_OPTION_IRD) Then
                        arrlstOptionTypes.Add(OPTION_TYPE_EUROPEAN)
                        arrlstOptionTypes.Add(OPTION_TYPE_AMERICAN)
                    ElseIf pstrInstrumentName.StartsWith(INSTRUMENT_NAME_OPTION_IRC) Then
                        arrlstOptionTypes.Add(OPTION_TYPE_EUROPEAN)
                        arrlstOptionTypes.Add(OPTION_TYPE_AMERICAN)
                    Else
                        ' A name that matches none of the option prefixes gets only the normal
                        ' type, and the combo is locked when pblnGoverEnableDisable is set.
                        arrlstOptionTypes.Add(OPTION_TYPE_NORMAL)
                        If pblnGoverEnableDisable Then
                            pcboOptionType.Enabled = False
                        End If
                    End If
                Else
                    ' With no instrument name yet, all three types are offered.
                    arrlstOptionTypes.Add(OPTION_TYPE_NORMAL)
                    arrlstOptionTypes.Add(OPTION_TYPE_EUROPEAN)
                    arrlstOptionTypes.Add(OPTION_TYPE_AMERICAN)
                End If
            Else
                ' EX_NMCE_VALUE gets only the normal type. Any other exchange leaves the list
                ' empty apart from the optional strAll.
                If pstrExchangeId = EX_NMCE_VALUE Then
                    arrlstOptionTypes.Add(OPTION_TYPE_NORMAL)
                    If pblnGoverEnableDisable Then
                        pcboOptionType.Enabled = False
                    End If
                End If
            End If
            pcboOptionType.Items.AddRange(arrlstOptionTypes.ToArray(GetType(String)))

            ' Selects the first entry, which is strAll when pblnFirstValueBlank is set.
            If pcboOptionType.Items.Count > 0 Then
                pcboOptionType.SelectedIndex = 0
            End If
        End Sub

        ''' <summary>
        ''' Maps a segment ID given as text to the uppercased instrument type names that belong to
        ''' it; an unmatched ID gives an empty array. Only futures looks at the market: the currency
        ''' market gives the currency future alone, any other market the INT, INDEX and STOCK
        ''' futures, and a blank market all four.
        ''' </summary>
        Public Shared Function GetInstrumentNameBasedOnSegment(ByVal pstrSegmentId As String, Optional ByVal pstrMarketId As String = "") As String()
            Dim arrlstInstrumentName As New ArrayList()

            If pstrSegmentId = SGT_FUTURES_VALUE Then
                ' A blank market ID means no market filter for futures.
                If pstrMarketId.Trim.Length > 0 Then
                    If pstrMarketId = MKT_CURRENCY_VALUE Then
                        arrlstInstrumentName.Add(INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper)
                    Else
                        arrlstInstrumentName.Add(INSTRUMENT_TYPE_FUTURE_INT.ToUpper)
                        arrlstInstrumentName.Add(INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper)
                        arrlstInstrumentName.Add(INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper)
                    End If
                Else
                    arrlstInstrumentName.Add(INSTRUMENT_TYPE_FUTURE_INT.ToUpper)
                    arrlstInstrumentName.Add(INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper)
                    arrlstInstrumentName.Add(INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper)
                    arrlstInstrumentName.Add(INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper)
                End If
            ElseIf pstrSegmentId = SGT_OPTIONS_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_OPTION_INDEX.ToUpper)
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_OPTION_STOCK.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_CASH_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUTURES_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_OPTIONS_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUT_BLN_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMM_FUT_BLN.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUT_BAS_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMM_FUT_BAS.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUT_MET_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMM_FUT_MET.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUT_ENR_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMM_FUT_ENR.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_OPT_BLN_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMM_OPT_BLN.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_OPT_MET_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMM_OPT_MET.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_OPT_ENR_VALUE Then
                arrlstInstrumentName.Add(INSTRUMENT_TYPE_COMM_OPT_ENR.ToUpper)
            End If

            Return arrlstInstrumentName.ToArray(GetType(String))
        End Function
        ''' <summary>
        ''' Maps an instrument type name to a segment ID and returns -1 when nothing matches. With
        ''' no instrument name, a non-blank symbol means equity and a blank symbol leaves -1.
        ''' </summary>
        Public Shared Function GetSegment(ByVal pstrInstrumentName As String, ByVal pstrSymbol As String) As Integer
            Dim intSegment As Integer = -1

            If pstrInstrumentName Is Nothing Then
                If pstrSymbol IsNot Nothing Then
                    If pstrSymbol.Trim.Length > 0 Then
                        intSegment = CInt(SGT_EQUITY_VALUE)
                    End If
                End If
            Else
                ' The name is trimmed and uppercased once, and the branches below compare against
                ' uppercased constants.
                pstrInstrumentName = pstrInstrumentName.Trim.ToUpper
                If pstrInstrumentName.Length = 0 Then
                    If pstrSymbol IsNot Nothing Then
                        If pstrSymbol.Trim.Length > 0 Then
                            intSegment = CInt(SGT_EQUITY_VALUE)
                        End If
                    End If
                Else
                    If pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper OrElse _
                        pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper OrElse _
                        pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_INT.ToUpper OrElse _
                        pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper Then
                        intSegment = CInt(SGT_FUTURES_VALUE)
                    ElseIf pstrInstrumentName = INSTRUMENT_TYPE_OPTION_INDEX.ToUpper OrElse _
                        pstrInstrumentName = INSTRUMENT_TYPE_OPTION_STOCK.ToUpper Then
                        intSegment = CInt(SGT_OPTIONS_VALUE)
                    ElseIf pstrInstrumentName = INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper OrElse _
                    pstrInstrumentName = INSTRUMENT_TYPE_COMM_CASH_BLN Then
                        ' INSTRUMENT_TYPE_COMM_CASH_BLN is compared as it stands, without ToUpper.
                        intSegment = CInt(SGT_COMM_CASH_VALUE)
                    ElseIf pstrInstrumentName = INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper Then
                        intSegment = CInt(SGT_COMM_FUTURES_VALUE)
                    ElseIf pstrInstrumentName = INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper Then
                        intSegment = CInt(SGT_COMM_OPTIONS_VALUE)
                    End If
                End If
            End If

            Return intSegment
        End Function

        ''' <summary>
        ''' Returns the ID of the exchange named in the combo, as text. It gives "0" for strAll or a
        ''' name missing from strExchanges, and otherwise intExchangeIDs at the name's position;
        ''' both sides are trimmed and compared ignoring case. Example: text matching EX_NSE at
        ''' position 2 returns intExchangeIDs(2). On an exception it logs and returns Nothing.
        ''' </summary>
        Public Function GetExchangeId(ByRef pcboExchange As ComboBox) As String
            Try
                ' Assigning 0 to a String stores "0".
                Dim strExchangeID As String = 0
                Dim i As Integer
                If pcboExchange.Text.Trim() = strAll Then
                    Return strExchangeID
                Else
                    For i = 0 To strExchanges.Length - 1
                        If strExchanges(i).Trim().ToUpper().Equals(pcboExchange.Text.Trim().ToUpper()) Then
                            ' The position found in strExchanges picks the ID, so the two arrays
                            ' must have matching order and at least the same length.
                            strExchangeID = intExchangeIDs(i)
                            Exit For
                        End If
                    Next
                    Return strExchangeID
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' String form of the method above; Nothing counts as strAll.
        ''' </summary>
        Public Function GetExchangeId(ByVal pstrExchange As String) As String
            Try
                Dim strExchangeID As String = 0
                Dim i As Integer
                If pstrExchange Is Nothing OrElse pstrExchange.Trim() = strAll Then
                    Return strExchangeID
                Else
                    For i = 0 To strExchanges.Length - 1
                        If strExchanges(i).Trim().ToUpper().Equals(pstrExchange.Trim().ToUpper()) Then
                            strExchangeID = intExchangeIDs(i)
                            Exit For
                        End If
                    Next
                    Return strExchangeID
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Returns the market's position in strMarkets as text, or "0" for strAll or no match. No
        ''' ID table is consulted, so the position and the market ID are the same thing.
        ''' </summary>
        Public Function GetMarketId(ByRef pcboMarket As ComboBox) As String
            Try
                Dim strMarketID As String = 0
                Dim i As Integer
                If pcboMarket.Text.Trim() = strAll Then
                    Return strMarketID
                Else
                    For i = 0 To strMarkets.Length - 1
                        If strMarkets(i).Trim().ToUpper().Equals(pcboMarket.Text.Trim().ToUpper()) Then
                            strMarketID = i
                            Exit For
                        End If
                    Next
                    Return strMarketID
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try
        End Function

        '***************************************************************
        '   Function        : GetMarketId 
        '                   
        '                   : Get Market Id from Market name
        Public Function GetMarketId(ByVal pstrMarket As String) As String
            ' Nothing and strAll return "0" before the Try. A failure inside the loop is logged
            ' and leaves the function returning Nothing.
            Dim strMarketId As String = 0
            Dim intCnt As Integer

            If pstrMarket Is Nothing OrElse pstrMarket.Trim = strAll Then
                Return strMarketId
            Else
                Try
                    For intCnt = 0 To strMarkets.Length - 1
                        ' Only the input is trimmed here; the array names are uppercased but not
                        ' trimmed, unlike the combo form.
                        If strMarkets(intCnt).ToUpper().Equals(pstrMarket.Trim().ToUpper()) Then
                            strMarketId = intCnt
                            Exit For
                        End If
                    Next
                    Return strMarketId
                Catch objExcp As Exception
                    Logger.WriteLog(objExcp.StackTrace)
                    Logger.WriteLog(objExcp.Message)
                End Try
            End If
        End Function

        ''' <summary>
        ''' Returns the segment's position in strSegments as text, or "0" for strAll or no match.
        ''' </summary>
        Public Function GetSegmentId(ByRef pcboSegment As ComboBox) As String
            Dim strSegmentID As String = 0
            Dim i As Integer
            Try
                If pcboSegment.Text.Trim() = strAll Then
                    Return strSegmentID
                Else
                    For i = 0 To strSegments.Length - 1
                        If strSegments(i).Trim().ToUpper().Equals(pcboSegment.Text.Trim().ToUpper()) Then
                            strSegmentID = i
                            Exit For
                        End If
                    Next
                    Return strSegmentID
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try
        End Function

        '***************************************************************
        '   Function        : GetSegmentId 
        '                   
        '                   : Get Segment Id from segment string 
        Public Function GetSegmentId(ByVal pstrSegment As String) As String
            Dim strSegmentId As String = 0
            Dim intCnt As Integer

            If pstrSegment Is Nothing OrElse pstrSegment.Trim = strAll Then
                Return strSegmentId
            Else
                Try
                    For intCnt = 0 To strSegments.Length - 1
                        ' As with GetMarketId, only the input is trimmed here.
                        If strSegments(intCnt).ToUpper().Equals(pstrSegment.Trim().ToUpper()) Then
                            strSegmentId = intCnt
                            Exit For
                        End If
                    Next
                    Return strSegmentId
                Catch objExcp As Exception
                    Logger.WriteLog(objExcp.StackTrace)
                    Logger.WriteLog(objExcp.Message)
                End Try
            End If
        End Function

        '***************************************************************
        '   Function        : GetExchangeString 
        '                   
        '                   : Get Exchange name from Exchange id 
        Public Function GetExchangeString(ByVal pstrExchangeId As String) As String
            ' Turns an exchange ID into its name. Blank, zero, negative and non-numeric IDs, where
            ' CDbl throws and the exception is caught, give strAll, as does an ID missing from
            ' intExchangeIDs. A valid ID is then used as a position in strExchanges. Example: "3"
            ' with intExchangeIDs = {0, 1, 0, 3} returns strExchanges(3).
            Try
                If Not (pstrExchangeId Is Nothing) AndAlso pstrExchangeId.Trim.Length > 0 AndAlso CDbl(pstrExchangeId.Trim) > 0 Then
                    If Not IsValidExchange(pstrExchangeId) Then
                        Return strAll
                    End If
                    Return strExchanges(CInt(pstrExchangeId))
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
                Return strAll
            End Try


            Return strAll

        End Function

        '***************************************************************
        '   Function        : GetMarketString 
        '                   
        '                   : Get Market name from Market id 
        Public Function GetMarketString(ByVal pstrMarketId As String) As String
            ' Same pattern for markets. IsValidMarket accepts only the exact text of a position
            ' from 1 up, so "3" works but "03" or "3.0" returns strAll.
            Try
                If Not (pstrMarketId Is Nothing) AndAlso pstrMarketId.Trim.Length > 0 AndAlso CDbl(pstrMarketId.Trim) > 0 Then
                    If Not IsValidMarket(pstrMarketId) Then
                        Return strAll
                    End If
                    Return strMarkets(CInt(pstrMarketId))
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
                Return strAll
            End Try
            Return strAll
        End Function

        '***************************************************************
        '   Function        : GetSegmentString 
        '                   
        '                   : Get Segment from segment id 
        '                   : Park segment ids are mapped to a single segment name
        Public Function GetSegmentString(ByRef pstrSegmentId As String) As String
            ' Any of the four park IDs returns SGT_EQUITY_PARK, compared as untrimmed text. Other
            ' positive IDs index strSegments without a validity check, so an ID past the end
            ' raises an exception, which is logged, and strAll is returned.
            Try
                If Not (pstrSegmentId Is Nothing) AndAlso pstrSegmentId.Trim.Length > 0 AndAlso CDbl(pstrSegmentId.Trim) > 0 Then
                    ' In case of park the segment is always the same as intraday is no longer available
                    If pstrSegmentId = SGT_EQUITY_VALUE_PARK Then
                        Return SGT_EQUITY_PARK
                    ElseIf pstrSegmentId = SGT_FUTURES_VALUE_PARK Then
                        Return SGT_EQUITY_PARK
                    ElseIf pstrSegmentId = SGT_OPTIONS_VALUE_PARK Then
                        Return SGT_EQUITY_PARK
                    ElseIf pstrSegmentId = SGT_COMM_CASH_VALUE_PARK Then
                        Return SGT_EQUITY_PARK
                    Else
                        Return strSegments(CInt(pstrSegmentId))
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
                Return strAll
            End Try
            Return strAll
        End Function

        ''' <summary>
        ''' Shows in the combo the exchange whose ID text equals pstrValue, or strExchanges(0) for
        ''' blank, zero, non-numeric or unmatched values. The match is on text, so "3.0" passes the
        ''' numeric test but matches no ID and shows strExchanges(0).
        ''' </summary>
        Public Sub SetExchangeId(ByRef pcboExchange As ComboBox, ByVal pstrValue As String)
            Dim strExchange As String = strExchanges(0)
            Dim intCnt As Integer

            Try
                If Not (pstrValue Is Nothing) AndAlso Not pstrValue.Trim.Length = 0 AndAlso CDbl(pstrValue.Trim) <> 0 Then
                    For intCnt = 0 To intExchangeIDs.Length - 1
                        If pstrValue = intExchangeIDs(intCnt).ToString Then
                            strExchange = strExchanges(intCnt)
                            Exit For
                        End If
                    Next
                Else
                    ' Finally sets the same text again after Exit Sub.
                    pcboExchange.Text = strExchange
                    Exit Sub
                End If
            Catch objExcp As Exception

            Finally
                ' Writes the chosen name on every path, including after a swallowed exception.
                pcboExchange.Text = strExchange
            End Try
        End Sub

        '***************************************************************
        '   Function        : SetMarketId 
        '                   
        '                   : Set the given market id in the combo 
        Public Sub SetMarketId(ByRef pcboMarket As ComboBox, ByVal pstrValue As String)
            ' Looks for a cell of intMarketIDs, with rows and columns from 1, whose value text
            ' equals pstrValue, and shows that column's name. Exit For leaves only the column
            ' loop, so a match in a later row replaces an earlier one. Example: "3" with
            ' intMarketIDs(1, 3) = 3 shows strMarkets(3).
            Dim strMarket As String = strMarkets(0)
            Dim i, j As Integer

            Try
                If Not pstrValue Is Nothing AndAlso pstrValue.Trim.Length <> 0 AndAlso CDbl(pstrValue.Trim) <> 0 Then
                    For i = 1 To intExchangeIDs.Length - 1
                        For j = 1 To intMaxMarketID
                            If intMarketIDs(i, j).ToString = pstrValue Then
                                strMarket = strMarkets(j)
                                Exit For
                            End If
                        Next j
                    Next i
                Else
                    pcboMarket.Text = strMarket
                    Exit Sub
                End If
            Catch objExcep As Exception

            Finally
                ' Text is written only when it differs from the chosen name.
                If pcboMarket.Text <> strMarket Then
                    pcboMarket.Text = strMarket
                End If
            End Try
        End Sub

        '***************************************************************
        '   Function        : SetSegmentId 
        '                   
        '                   : Set the given segment id in the combo 
        Public Sub SetSegmentId(ByRef pcboSegment As ComboBox, ByVal pstrValue As String)
            ' Shows the segment at position CDbl(pstrValue), so "2.0" selects position 2. Blank,
            ' zero, non-numeric values and numbers with no such position show strSegments(0).
            Dim strSegment As String = strSegments(0)
            Dim intCnt As Integer

            Try
                If Not pstrValue Is Nothing AndAlso pstrValue.Trim.Length <> 0 AndAlso CDbl(pstrValue.Trim) <> 0 Then
                    For intCnt = 0 To strSegments.Length - 1
                        If CDbl(pstrValue) = intCnt Then
                            strSegment = strSegments(intCnt)
                            Exit For
                        End If
                    Next intCnt
                Else
                    pcboSegment.Text = strSegment
                    Exit Sub
                End If
            Catch objExcep As Exception

            Finally
                pcboSegment.Text = strSegment
            End Try
        End Sub

        ''' <summary>
        ''' Returns strAll for an allowed exchange, segment and market combination, and otherwise an
        ''' INVALID_COMB_* code for the failing pattern. MarketNameFO and strAll both mean unset,
        ''' and zero or one set part always passes. Two or three set parts join their IDs as text,
        ''' in exchange, market, segment order, and search that pattern's list. Example: exchange ID
        ''' "1" and market ID "2" with no segment search strValidCombEMID for "12".
        ''' </summary>
        Public Function ValidEMSCombination(ByVal pstrExchange As String, ByVal pstrSegment As String, ByVal pstrMarket As String) As String
            Dim strValidCombEMS As String
            Dim intCnt As Integer
            Dim strValidCombEMSID() As String = {VALID_COMB_001, VALID_COMB_002, VALID_COMB_003, VALID_COMB_004, _
                                                 VALID_COMB_005, VALID_COMB_006, VALID_COMB_007, VALID_COMB_008, _
                                                 VALID_COMB_009, VALID_COMB_010, VALID_COMB_011, VALID_COMB_012, _
                                                 VALID_COMB_013, VALID_COMB_014, VALID_COMB_015, VALID_COMB_016, _
                                                 VALID_COMB_017, VALID_COMB_018, VALID_COMB_019, VALID_COMB_020, _
                                                 VALID_COMB_021, VALID_COMB_022, VALID_COMB_023, VALID_COMB_024, _
                                                 VALID_COMB_025, VALID_COMB_026, VALID_COMB_027, VALID_COMB_028, _
                                                 VALID_COMB_029}
            ' These lists are matched by plain string equality, so a key must hold exactly the
            ' digits the ID lookups produce.
            Dim strValidCombEMID() As String = {VALID_COMB_030, VALID_COMB_031, VALID_COMB_032, VALID_COMB_033, _
                                                SGT_OPTIONS_VALUE_PARK, VALID_COMB_034, VALID_COMB_035, VALID_COMB_036, _
                                                VALID_COMB_037, VALID_COMB_038, VALID_COMB_039, VALID_COMB_040, _
                                                VALID_COMB_041, VALID_COMB_042, VALID_COMB_043, SGT_FUTURES_VALUE_PARK, _
                                                VALID_COMB_044, SGT_EQUITY_VALUE_PARK}
            Dim strValidCombESID() As String = {VALID_COMB_030, VALID_COMB_031, VALID_COMB_032, VALID_COMB_033, _
                                                SGT_EQUITY_VALUE_PARK, SGT_FUTURES_VALUE_PARK, VALID_COMB_035, VALID_COMB_036, _
                                                VALID_COMB_045, VALID_COMB_046, VALID_COMB_047, VALID_COMB_048, _
                                                VALID_COMB_049, VALID_COMB_050, VALID_COMB_051, VALID_COMB_041, _
                                                VALID_COMB_052, VALID_COMB_053, VALID_COMB_054, VALID_COMB_055, _
                                                VALID_COMB_056, VALID_COMB_057, VALID_COMB_058}
            Dim strValidCombMSID() As String = {VALID_COMB_030, VALID_COMB_035, VALID_COMB_036, VALID_COMB_045, _
                                                VALID_COMB_046, VALID_COMB_047, VALID_COMB_059}

            ' The seven tests before the final Else cover every pattern except all three set, so
            ' the Else handles exactly that case.
            If (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                Return strAll
            ElseIf pstrExchange <> MarketNameFO AndAlso pstrExchange <> strAll AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                Return strAll
            ElseIf (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    pstrSegment <> MarketNameFO AndAlso pstrSegment <> strAll AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                Return strAll
            ElseIf (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    pstrMarket <> MarketNameFO AndAlso pstrMarket <> strAll Then
                Return strAll
            ElseIf pstrExchange <> MarketNameFO AndAlso pstrExchange <> strAll AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    pstrMarket <> MarketNameFO AndAlso pstrMarket <> strAll Then
                ' String + String concatenates here; the IDs are not added numerically.
                strValidCombEMS = GetExchangeId(pstrExchange) + GetMarketId(pstrMarket)
                For intCnt = 0 To strValidCombEMID.Length - 1
                    If strValidCombEMID(intCnt) = strValidCombEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_EXCH_MKT
            ElseIf pstrExchange <> MarketNameFO AndAlso pstrExchange <> strAll AndAlso _
                    pstrSegment <> MarketNameFO AndAlso pstrSegment <> strAll AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                strValidCombEMS = GetExchangeId(pstrExchange) + GetSegmentId(pstrSegment)
                For intCnt = 0 To strValidCombESID.Length - 1
                    If strValidCombESID(intCnt) = strValidCombEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_EXCH_SEG
            ElseIf (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    pstrSegment <> MarketNameFO AndAlso pstrSegment <> strAll AndAlso _
                    pstrMarket <> MarketNameFO AndAlso pstrMarket <> strAll Then
                strValidCombEMS = GetMarketId(pstrMarket) + GetSegmentId(pstrSegment)
                For intCnt = 0 To strValidCombMSID.Length - 1
                    If strValidCombMSID(intCnt) = strValidCombEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_MKT_SEG
            Else
                strValidCombEMS = GetExchangeId(pstrExchange) + GetMarketId(pstrMarket) + GetSegmentId(pstrSegment)
                For intCnt = 0 To strValidCombEMSID.Length - 1
                    If strValidCombEMSID(intCnt) = strValidCombEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_EXCH_MKT_SEG
            End If
        End Function

        ''' <summary>
        ''' Category form of ValidEMSCombination: the key starts with GetCategory's value, followed
        ''' by the exchange, market and segment IDs of the parts that are set. A category of strAll
        ''' passes every input, because each searching branch needs a real category and the final
        ''' Else returns strAll otherwise. A category with nothing else set passes unless
        ''' pblnCategoryWise is True.
        ''' </summary>
        Public Function ValidCategoryEMSCombination(ByVal pstrCategory As String, ByVal pstrExchange As String, ByVal pstrSegment As String, ByVal pstrMarket As String, Optional ByVal pblnCategoryWise As Boolean = False) As String
            Dim strValidCombCEMS As String
            Dim intCnt As Integer
            Dim strValidCombCEMSID() As String = {VALID_COMB_060, VALID_COMB_061, VALID_COMB_062, VALID_COMB_063, _
                                                  VALID_COMB_064, VALID_COMB_065, VALID_COMB_066, VALID_COMB_067, _
                                                  VALID_COMB_068, VALID_COMB_069, VALID_COMB_070, VALID_COMB_071, _
                                                  VALID_COMB_072, VALID_COMB_073, VALID_COMB_074, VALID_COMB_075, _
                                                  VALID_COMB_076, VALID_COMB_077, VALID_COMB_078, VALID_COMB_079, _
                                                  VALID_COMB_080, VALID_COMB_081, VALID_COMB_082}
            Dim strValidCombCEID() As String = {VALID_COMB_083, VALID_COMB_084, VALID_COMB_085, VALID_COMB_086, _
                                                VALID_COMB_087, VALID_COMB_088, VALID_COMB_089, VALID_COMB_090, _
                                                VALID_COMB_030, VALID_COMB_031, VALID_COMB_058, SGT_EQUITY_VALUE_PARK, _
                                                VALID_COMB_034, VALID_COMB_035, VALID_COMB_036, VALID_COMB_037, _
                                                VALID_COMB_091, VALID_COMB_092, VALID_COMB_093}
            Dim strValidCombCEMID() As String = {VALID_COMB_094, VALID_COMB_001, VALID_COMB_095, VALID_COMB_096, _
                                                 VALID_COMB_097, VALID_COMB_002, VALID_COMB_098, VALID_COMB_099, _
                                                 VALID_COMB_100, VALID_COMB_101, VALID_COMB_010, VALID_COMB_102, _
                                                 VALID_COMB_103, VALID_COMB_104, VALID_COMB_105, VALID_COMB_106, _
                                                 VALID_COMB_107}
            Dim strValidCombCESID() As String = {VALID_COMB_094, VALID_COMB_001, VALID_COMB_095, VALID_COMB_108, _
                                                 VALID_COMB_002, VALID_COMB_003, VALID_COMB_109, VALID_COMB_110, _
                                                 VALID_COMB_011, VALID_COMB_012, VALID_COMB_013, VALID_COMB_111, _
                                                 VALID_COMB_112, VALID_COMB_113, VALID_COMB_114, VALID_COMB_115, _
                                                 VALID_COMB_116, VALID_COMB_117, VALID_COMB_118, VALID_COMB_119, _
                                                 VALID_COMB_120, VALID_COMB_106, VALID_COMB_121, VALID_COMB_122}
            Dim strValidCombCMSID() As String = {VALID_COMB_123, VALID_COMB_001, VALID_COMB_002, VALID_COMB_003, _
                                                 VALID_COMB_007, VALID_COMB_011, VALID_COMB_012, VALID_COMB_013, _
                                                 VALID_COMB_029}
            Dim strValidCombCMID() As String = {VALID_COMB_124, VALID_COMB_030, VALID_COMB_031, VALID_COMB_033, _
                                                VALID_COMB_036}
            Dim strValidCombCSID() As String = {VALID_COMB_124, VALID_COMB_030, VALID_COMB_031, VALID_COMB_032, _
                                                VALID_COMB_037, VALID_COMB_091, VALID_COMB_092, VALID_COMB_058}

            ' The category is compared only with strAll, so MarketNameFO counts as a real category
            ' here; callers that treat it as 'all' filter it out themselves.
            If pstrCategory = strAll AndAlso _
                    (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                Return strAll
            ElseIf pstrCategory = strAll AndAlso pstrExchange <> MarketNameFO AndAlso pstrExchange <> strAll AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                Return strAll
            ElseIf pstrCategory = strAll AndAlso _
                    (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    pstrSegment <> MarketNameFO AndAlso pstrSegment <> strAll AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                Return strAll
            ElseIf pstrCategory = strAll AndAlso _
                    (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    pstrMarket <> MarketNameFO AndAlso pstrMarket <> strAll Then
                Return strAll
            ElseIf pstrCategory <> strAll AndAlso _
                    (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                If Not pblnCategoryWise Then
                    Return strAll
                Else
                    Return INVALID_COMB_CTGRY_MKT_SEG
                End If
            ElseIf pstrCategory <> strAll AndAlso pstrExchange <> MarketNameFO AndAlso pstrExchange <> strAll AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                ' Example: category value "1" with exchange ID "2" searches strValidCombCEID for
                ' "12".
                strValidCombCEMS = GetCategory(pstrCategory.Trim) + GetExchangeId(pstrExchange)
                For intCnt = 0 To strValidCombCEID.Length - 1
                    If strValidCombCEID(intCnt) = strValidCombCEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_CTGRY_EXCH
            ElseIf pstrCategory <> strAll AndAlso _
                    (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    pstrMarket <> MarketNameFO AndAlso pstrMarket <> strAll Then
                strValidCombCEMS = GetCategory(pstrCategory.Trim) + GetMarketId(pstrMarket)
                For intCnt = 0 To strValidCombCMID.Length - 1
                    If strValidCombCMID(intCnt) = strValidCombCEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_CTGRY_MKT
            ElseIf pstrCategory <> strAll AndAlso _
                    (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    pstrSegment <> MarketNameFO AndAlso pstrSegment <> strAll AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                strValidCombCEMS = GetCategory(pstrCategory.Trim) + GetSegmentId(pstrSegment)
                For intCnt = 0 To strValidCombCSID.Length - 1
                    If strValidCombCSID(intCnt) = strValidCombCEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_CTGRY_SEG
            ElseIf pstrCategory <> strAll AndAlso pstrExchange <> MarketNameFO AndAlso pstrExchange <> strAll AndAlso _
                    (pstrSegment = MarketNameFO OrElse pstrSegment = strAll) AndAlso _
                    pstrMarket <> MarketNameFO AndAlso pstrMarket <> strAll Then
                strValidCombCEMS = GetCategory(pstrCategory.Trim) + GetExchangeId(pstrExchange) + GetMarketId(pstrMarket)
                For intCnt = 0 To strValidCombCEMID.Length - 1
                    If strValidCombCEMID(intCnt) = strValidCombCEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_CTGRY_EXCH_MKT
            ElseIf pstrCategory <> strAll AndAlso pstrExchange <> MarketNameFO AndAlso pstrExchange <> strAll AndAlso _
                    pstrSegment <> MarketNameFO AndAlso pstrSegment <> strAll AndAlso _
                    (pstrMarket = MarketNameFO OrElse pstrMarket = strAll) Then
                strValidCombCEMS = GetCategory(pstrCategory.Trim) + GetExchangeId(pstrExchange) + GetSegmentId(pstrSegment)
                For intCnt = 0 To strValidCombCESID.Length - 1
                    If strValidCombCESID(intCnt) = strValidCombCEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_CTGRY_EXCH_SEG
            ElseIf pstrCategory <> strAll AndAlso _
                    (pstrExchange = MarketNameFO OrElse pstrExchange = strAll) AndAlso _
                    pstrSegment <> MarketNameFO AndAlso pstrSegment <> strAll AndAlso _
                    pstrMarket <> MarketNameFO AndAlso pstrMarket <> strAll Then
                strValidCombCEMS = GetCategory(pstrCategory.Trim) + GetMarketId(pstrMarket) + GetSegmentId(pstrSegment)
                For intCnt = 0 To strValidCombCMSID.Length - 1
                    If strValidCombCMSID(intCnt) = strValidCombCEMS Then
                        Return strAll
                    End If
                Next
                Return INVALID_COMB_CTGRY_MKT_SEG
            Else
                ' Reached with a real category and all three parts set, or with category strAll
                ' and two or three parts set. Only the first case searches; the second returns
                ' strAll below.
                If pstrCategory <> strAll AndAlso pstrExchange <> MarketNameFO AndAlso pstrExchange <> strAll AndAlso _
                        pstrSegment <> MarketNameFO AndAlso pstrSegment <> strAll AndAlso _
                        pstrMarket <> MarketNameFO AndAlso pstrMarket <> strAll Then
                    strValidCombCEMS = GetCategory(pstrCategory.Trim) + GetExchangeId(pstrExchange) + GetMarketId(pstrMarket) + GetSegmentId(pstrSegment)
                    For intCnt = 0 To strValidCombCEMSID.Length - 1
                        If strValidCombCEMSID(intCnt) = strValidCombCEMS Then
                            Return strAll
                        End If
                    Next
                End If
                If pstrCategory <> strAll Then
                    Return INVALID_COMB_CTGRY_EXCH_MKT_SEG
                Else
                    Return strAll
                End If
            End If
        End Function

        ''' <summary>
        ''' Maps an instrument type to a segment ID. When pstrIntrDelvFlag equals strYES, the
        ''' futures, options and three commodity IDs are then swapped for their delivery
        ''' counterparts. Nothing gives 0 through the final Return, blank gives 1, and an unknown
        ''' type gives 0. An exception, for example from a Nothing pstrExchId, shows a message box
        ''' and returns 0.
        ''' </summary>
        Public Shared Function GetSegmentIDBasedonInstrument(ByVal pstrInstrumentType As String, Optional ByVal pstrIntrDelvFlag As String = "N", Optional ByVal pstrExchId As String = "") As Integer
            Dim intSegmentID As Integer

            Try
                If pstrInstrumentType IsNot Nothing Then
                    If pstrInstrumentType.Trim.Length = 0 Then
                        ' A blank type becomes 1 without any constant comparison.
                        intSegmentID = 1
                    ElseIf (pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper() AndAlso pstrExchId.Trim = strAll) OrElse _
                     (pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper() AndAlso pstrExchId.Trim <> strAll AndAlso pstrExchId <> EX_NCDEX_VALUE AndAlso pstrExchId <> EX_MCX_VALUE) OrElse _
                     pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper() OrElse _
                     pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_FUTURE_INT.ToUpper() OrElse _
                     pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper() OrElse _
                     pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_FUTURE_IRD.ToUpper() OrElse _
                     pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_FUTURE_IRC.ToUpper Then

                        ' Index futures land here only when the exchange ID is strAll or neither
                        ' EX_NCDEX_VALUE nor EX_MCX_VALUE. On those two they reach the commodity
                        ' futures branch, so FUTURE_INDEX with EX_MCX_VALUE gives
                        ' SGT_COMM_FUTURES_VALUE.
                        intSegmentID = CInt(SGT_FUTURES_VALUE)

                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_FUTURE_IRT.ToUpper Then

                        intSegmentID = CInt(SGT_FUTURES_VALUE)

                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_SLB_FUTURE.ToUpper Then

                        intSegmentID = CInt(SGT_FUTURES_VALUE)

                    ElseIf (pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_OPTION_INDEX.ToUpper() AndAlso pstrExchId.Trim() = strAll) OrElse _
                      (pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_OPTION_INDEX.ToUpper() AndAlso pstrExchId.Trim() <> strAll AndAlso pstrExchId <> EX_NCDEX_VALUE AndAlso pstrExchId <> EX_MCX_VALUE) OrElse _
                         pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_OPTION_STOCK.ToUpper() OrElse _
                         pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_OPTION_CURRENCY OrElse _
                         pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_OPTION_IRT OrElse _
                         pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_OPTION_IRD OrElse _
                         pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_OPTION_IRC OrElse _
                         pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_SLB_OPTION.ToUpper() Then

                        ' Index options follow the same rule: on EX_NCDEX_VALUE or EX_MCX_VALUE
                        ' they reach the commodity options branch instead.
                        intSegmentID = CInt(SGT_OPTIONS_VALUE)

                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper() OrElse pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMM_CASH_BLN Then
                        intSegmentID = CInt(SGT_COMM_CASH_VALUE)

                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper() OrElse _
                        pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper Then
                        ' Also catches the index futures on EX_NCDEX_VALUE and EX_MCX_VALUE that
                        ' the futures branch let through.
                        intSegmentID = CInt(SGT_COMM_FUTURES_VALUE)

                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper() OrElse pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_MCX_COMMODITY_OPTION.ToUpper OrElse pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_OPTION_INDEX Then
                        intSegmentID = CInt(SGT_COMM_OPTIONS_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_WDM Then
                        intSegmentID = CInt(SGT_FUTURES_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_OFS Then
                        intSegmentID = CInt(SGT_EQUITY_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_ITP Then
                        intSegmentID = CInt(SGT_EQUITY_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMM_FUT_BLN.ToUpper Then
                        intSegmentID = CInt(SGT_COMM_FUTURES_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMM_FUT_BAS.ToUpper Then
                        intSegmentID = CInt(SGT_COMM_FUTURES_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMM_FUT_MET.ToUpper Then
                        intSegmentID = CInt(SGT_COMM_FUTURES_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMM_FUT_ENR.ToUpper Then
                        intSegmentID = CInt(SGT_COMM_FUTURES_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMM_OPT_BLN.ToUpper Then
                        intSegmentID = CInt(SGT_COMM_OPTIONS_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMM_OPT_MET.ToUpper Then
                        intSegmentID = CInt(SGT_COMM_OPTIONS_VALUE)
                    ElseIf pstrInstrumentType.Trim().ToUpper() = INSTRUMENT_TYPE_COMM_OPT_ENR.ToUpper Then
                        intSegmentID = CInt(SGT_COMM_OPTIONS_VALUE)
                    Else
                        intSegmentID = 0
                    End If
                    ' The delivery swap leaves equity, 0, 1 and any other ID unchanged.
                    If pstrIntrDelvFlag = strYES Then
                        If intSegmentID = SGT_FUTURES_VALUE Then
                            intSegmentID = SGT_FUTURES_DELIVERY_VALUE
                        ElseIf intSegmentID = SGT_OPTIONS_VALUE Then
                            intSegmentID = SGT_OPTIONS_DELIVERY_VALUE
                        ElseIf intSegmentID = SGT_COMM_CASH_VALUE Then
                            intSegmentID = SGT_COMM_CASH_DELIVERY_VALUE
                        ElseIf intSegmentID = SGT_COMM_FUTURES_VALUE Then
                            intSegmentID = SGT_COMM_FUTURES_DELIVERY_VALUE
                        ElseIf intSegmentID = SGT_COMM_OPTIONS_VALUE Then
                            intSegmentID = SGT_COMM_OPTIONS_DELIVERY_VALUE
                        End If
                    End If
                    Return intSegmentID
                End If

            Catch ex As Exception
                ' The error is shown to the user rather than logged, and 0 is returned below.
                MyMessage.Show(ex.Message, strInvalidInput, strAll, strClose, CustomDialogIcons.Stop)

            End Try
            Return 0
        End Function
        '/****************************************************************************************
        '   Name                : GetMarketIDBasedOnSegmentNInstrumentName
        '   Description         : Market id based on segment id and instrument name
        '****************************************************************************************
        Public Function GetMarketIDBasedOnSegmentNInstrumentName(ByVal pstrSegmentId As String, ByVal pstrInstrumentName As String) As Integer
            ' Finds a market for a segment ID by scanning intSegmentIDs in row, column, layer
            ' order from 1 and stopping at the first cell equal to the segment ID. Names
            ' containing a currency marker then return the currency market; after that the SLB,
            ' FLEX and commodity markers are checked in turn. Otherwise the column index j is
            ' returned. A blank or zero segment gives 0, and no matching cell gives -1.
            Dim i As Integer, j As Integer, k As Integer
            If pstrSegmentId Is Nothing OrElse pstrSegmentId.Trim.Length = 0 OrElse CDbl(pstrSegmentId) = 0 Then
                Return 0
            Else
                For i = 1 To intExchangeIDs.Length - 1
                    For j = 1 To intMaxMarketID
                        For k = 1 To intMaxSegmentID
                            ' The Integer cell is compared with the String ID through VB's
                            ' implicit conversion.
                            If intSegmentIDs(i, j, k) = pstrSegmentId Then
                                If Not String.IsNullOrWhiteSpace(pstrInstrumentName) Then
                                    ' The name tests run only after a matching cell, so a segment
                                    ' with no cell returns -1 whatever the name. Example: a match
                                    ' at column 2 with a name containing INSTRUMENT_NAME_SLB
                                    ' returns MKT_SLB_VALUE, not 2.
                                    If pstrInstrumentName.Trim.ToUpper.Contains(INSTRUMENT_NAME_FUTURE_CURRENCY) OrElse _
                                        pstrInstrumentName.Trim.ToUpper.Contains(INSTRUMENT_NAME_OPTION_CURRENCY) OrElse _
                                        pstrInstrumentName.Trim.ToUpper.Contains(INSTRUMENT_NAME_OPTION_CURR) Then
                                        Return CInt(MKT_CURRENCY_VALUE)
                                    End If
                                    If pstrInstrumentName.Trim.ToUpper.Contains(INSTRUMENT_NAME_SLB) Then
                                        Return CInt(MKT_SLB_VALUE)
                                    End If
                                    If pstrInstrumentName.Trim.ToUpper.Contains(INSTRUMENT_NAME_FLEX) Then
                                        Return CInt(MKT_DEBT_VALUE)
                                    End If
                                    If pstrInstrumentName.Trim.ToUpper.Contains(INSTRUMENT_NAME_COMMODITY) Then
                                        Return CInt(MKT_COMMODITIES_VALUE)
                                    End If
                                End If
                                ' j is the column position, which the rest of the class also
                                ' treats as the market ID.
                                Return j
                            End If
                        Next k
                    Next j
                Next i

            End If

            Return -1
        End Function

        '***************************************************************************************
        '   Function        :  IsValidExchange 
        '                   
        '                   : Return boolean value indicating presence of the given  
        '                   :  Exchange
        Public Function IsValidExchange(ByVal pstrExchangeId As String) As Boolean
            ' True when some intExchangeIDs entry from position 1 up equals the numeric value of
            ' the ID; position 0 is never checked. Non-numeric text makes CDbl throw, which is
            ' swallowed and gives False.
            Dim intCnt As Integer

            Try
                If pstrExchangeId Is Nothing OrElse pstrExchangeId.Trim.Length = 0 Then
                    Return False
                Else
                    For intCnt = 1 To intExchangeIDs.Length - 1
                        If intExchangeIDs(intCnt) = CDbl(pstrExchangeId) Then
                            Return True
                        End If
                    Next intCnt
                    Return False
                End If
            Catch ex As Exception
            Finally
            End Try
            Return False
        End Function

        '*******************************************************************************************
        '   Function        : IsValidMarket 
        '                   
        '                   : Return boolean value indicating presence of the given  
        '                   :  Market

        Public Function IsValidMarket(ByVal pstrMarketId As String) As Boolean
            ' True when the text equals a position, as GetMarketId produces it, of some market
            ' name from 1 up. The comparison is on text, so "2" passes and "02" does not.
            Dim intCnt As Integer

            Try
                If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                    Return False
                Else
                    For intCnt = 1 To strMarkets.Length - 1
                        If GetMarketId(strMarkets(intCnt)) = pstrMarketId Then
                            Return True
                        End If
                    Next intCnt
                    Return False
                End If
            Catch ex As Exception
            Finally
            End Try
            Return False
        End Function

        '*******************************************************************************************
        '   Function        : IsValidSegment 
        '                   
        '                   : Return boolean value indicating presence of the given  
        '                   :  Segment
        Public Function IsValidSegment(ByVal pstrSegmentId As String) As Boolean
            ' Same text comparison as IsValidMarket, over segment positions from 1 up.
            Dim intCnt As Integer

            Try
                If pstrSegmentId Is Nothing OrElse pstrSegmentId.Trim.Length = 0 Then
                    Return False
                Else
                    For intCnt = 1 To strSegments.Length - 1
                        If GetSegmentId(strSegments(intCnt)) = pstrSegmentId Then
                            Return True
                        End If
                    Next intCnt
                    Return False
                End If
            Catch ex As Exception
            Finally
            End Try
            Return False
        End Function

        '*******************************************************************************************
        '   Function        : OnExchangesChanged 
        '                   
        '                   : This method is used to implement business logic when Exchanges  
        '                   : combobox is changed 
        Public Sub OnExchangesChanged(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, _
        Optional ByRef pcboSegment As ComboBox = Nothing, Optional ByVal pblnAllFlag As Boolean = True, _
        Optional ByRef pobjCategory As ComboBox = Nothing, Optional ByVal pblnShowDelivery As Boolean = False)
            ' Older form of OnExchangesChangedNEW: no MarketNameFO entry is added, and the
            ' all-exchanges walk is bounded by the name arrays. With a category, a market is added
            ' only when ValidCategoryEMSCombination accepts it, and segments are gathered only for
            ' those markets. A named exchange ignores the category.
            Dim strExchangeID As String
            Dim i, j, k As Integer
            strExchangeID = GetExchangeId(pcboExchange)
            pcboMarket.Items.Clear()
            pcboMarket.Text = strAll
            If Not (pcboSegment Is Nothing) Then
                pcboSegment.Items.Clear()
                pcboSegment.Text = strAll
            End If
            If strExchangeID = strAll OrElse strExchangeID = "0" Then
                ' These bounds come from EXCHANGES and MARKETS, so intMarketIDs and intSegmentIDs
                ' need at least as many rows and columns as there are names.
                For i = 0 To EXCHANGES.Length - 1
                    For j = 0 To MARKETS.Length - 1
                        If Not pobjCategory Is Nothing AndAlso pobjCategory.Text <> strAll AndAlso pobjCategory.Text <> MarketNameFO Then
                            ' The market passed to the check is the cell value read as a name, so
                            ' a 0 cell passes MARKETS(0).
                            If ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text, strAll, MARKETS(intMarketIDs(i, j)), False) = strAll Then
                                If Not pcboMarket.Items.Contains(MARKETS(intMarketIDs(i, j))) Then
                                    If pblnAllFlag = True Then
                                        pcboMarket.Items.Add(MARKETS(intMarketIDs(i, j)))
                                    Else
                                        If intMarketIDs(i, j) > 0 Then
                                            pcboMarket.Items.Add(MARKETS(intMarketIDs(i, j)))
                                        End If
                                    End If
                                End If
                                If Not (pcboSegment Is Nothing) Then
                                    For k = 0 To SEGMENTS.Length - 1
                                        '**********************************************************
                                        If IS_DeliverySegment(k, strNO) Then
                                            If pblnShowDelivery = False Then
                                                GoTo NotAppendingDeliverySegment
                                            End If
                                        End If
                                        '**********************************************************
                                        If ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text, SEGMENTS(intSegmentIDs(i, j, k)), MARKETS(intMarketIDs(i, j)), False) = strAll Then
                                            'Using this if only one segment has to be omitted
                                            If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(i, j, k))) Then
                                                If pblnAllFlag = True Then
                                                    pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                                Else
                                                    If intSegmentIDs(i, j, k) > 0 Then
                                                        pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                                    End If
                                                End If

                                            End If
                                        End If

NotAppendingDeliverySegment:
                                    Next
                                End If
                            End If
                        Else
                            If Not pcboMarket.Items.Contains(MARKETS(intMarketIDs(i, j))) Then
                                If pblnAllFlag = True Then
                                    pcboMarket.Items.Add(MARKETS(intMarketIDs(i, j)))
                                Else
                                    If intMarketIDs(i, j) > 0 Then
                                        pcboMarket.Items.Add(MARKETS(intMarketIDs(i, j)))
                                    End If
                                End If
                            End If
                            If Not (pcboSegment Is Nothing) Then
                                For k = 0 To SEGMENTS.Length - 1
                                    ' Hide the delivery segments in Allocation
                                    If IS_DeliverySegment(k, strNO) Then
                                        If pblnShowDelivery = False Then
                                            GoTo NotAppendingDeliverySegment1
                                        End If
                                    End If
                                    '*******************************************************
                                    If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(i, j, k))) Then
                                        If pblnAllFlag = True Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                        Else
                                            If intSegmentIDs(i, j, k) > 0 Then
                                                pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, j, k)))
                                            End If
                                        End If
                                    End If
NotAppendingDeliverySegment1:
                                Next k
                            End If
                        End If
                    Next j
                Next i
            Else
                ' The ID is used as the row, and markets and segments come straight from that row.
                i = CInt(strExchangeID)
                For k = 0 To MARKETS.Length - 1
                    If Not pcboMarket.Items.Contains(MARKETS(intMarketIDs(i, k))) Then
                        If pblnAllFlag = True Then
                            pcboMarket.Items.Add(MARKETS(intMarketIDs(i, k)))
                        Else
                            If intMarketIDs(i, k) > 0 Then
                                pcboMarket.Items.Add(MARKETS(intMarketIDs(i, k)))
                            End If
                        End If
                    End If
                    If Not (pcboSegment Is Nothing) Then
                        For j = 0 To SEGMENTS.Length - 1
                            ' Hide the delivery segments in Allocation
                            If IS_DeliverySegment(j, strNO) Then
                                If pblnShowDelivery = False Then
                                    GoTo NotAppending
                                End If
                            End If
                            '*******************************************************
                            If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(i, k, j))) Then
                                If pblnAllFlag = True Then
                                    pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, k, j)))
                                Else
                                    If intSegmentIDs(i, k, j) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(i, k, j)))
                                    End If
                                End If
                            End If
NotAppending:
                        Next j
                    End If
                Next k
            End If
        End Sub

        '***************************************************************
        '   Function        : OnCategoryChanged 
        '                   
        '                   : This method is used to implement business logic when Category  
        '                   : combobox is changed 

        Public Sub OnCategoryChanged(ByRef pcboCategory As ComboBox, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcbosegment As ComboBox, Optional ByVal pblnShowDelivery As Boolean = False)
            ' Clears and refills all three combos from the category. Unlike OnCategoryChangedNEW,
            ' exchanges use strExchanges(i) directly, and markets and segments are gathered only
            ' when an exchange or market name is first added. Example: if exchanges A and B both
            ' allow market M, segments valid only for B with M are skipped, because M is already
            ' in the combo when B is reached.
            Dim strCategory As String
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            strCategory = pcboCategory.Text()

            ' Remove previously loaded Exchanges, Markets And segments
            pcboExchange.Items.Clear()
            pcboMarket.Items.Clear()
            If Not pcbosegment Is Nothing Then
                pcbosegment.Items.Clear()
            End If

            For i = 0 To strExchanges.Length - 1
                ' The position-0 name is passed as the exchange, and it counts as unset only if it
                ' equals strAll or MarketNameFO.
                If ValidCategoryEMSCombination(strCategory, strExchanges(i), strAll, strAll) = strAll Then
                    If Not pcboExchange.Items.Contains(strExchanges(i)) Then
                        pcboExchange.Items.Add(strExchanges(i))
                        For j = 0 To MARKETS.Length - 1
                            If ValidCategoryEMSCombination(strCategory, strExchanges(i), strAll, strMarkets(j)) = strAll Then
                                ' The Contains test uses MARKETS(j) and the add uses
                                ' strMarkets(j); both read the same array.
                                If Not pcboMarket.Items.Contains(MARKETS(j)) Then
                                    pcboMarket.Items.Add(strMarkets(j))
                                    For k = 0 To SEGMENTS.Length - 1
                                        '**********************************************************
                                        If IS_DeliverySegment(k, strNO) Then
                                            If pblnShowDelivery = False Then
                                                GoTo NotAppending
                                            End If
                                        End If
                                        '**********************************************************
                                        If ValidCategoryEMSCombination(strCategory, EXCHANGES(i), SEGMENTS(k), strMarkets(j)) = strAll Then
                                            If Not pcbosegment Is Nothing Then
                                                If Not pcbosegment.Items.Contains(strSegments(k)) Then
                                                    pcbosegment.Items.Add(strSegments(k))
                                                End If
                                            End If

                                        End If
NotAppending:
                                    Next k
                                End If
                            End If
                        Next j
                    End If
                End If
            Next i
        End Sub
        '*******************************************************************************************
        '   Function        : OnMarketChanged 
        '                   
        '                   : This method is used to implement business logic when Markets  
        '                   : combobox is changed 
        Public Sub OnMarketChanged(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcboSegment As ComboBox, Optional ByVal pblnAllFlag As Boolean = True, Optional ByVal pcboCategory As ComboBox = Nothing, Optional ByVal pblnShowDelivery As Boolean = False)
            ' Same cases as OnMarketChangedNEW, but the exchange and market loops are bounded by
            ' the name arrays instead of the ID tables.
            Dim intExchangeID As Integer, intMarketID As Integer
            Dim strExchangeID As String, strMarketID As String
            Dim i As Integer
            ' Case handling and the one-shot pblnAllFlag rule match OnMarketChangedNEW.
            pcboSegment.Items.Clear()
            strExchangeID = GetExchangeId(pcboExchange)
            If strExchangeID.Trim() = strAll Then
                intExchangeID = 0
            Else
                intExchangeID = CInt(strExchangeID)
            End If
            strMarketID = GetMarketId(pcboMarket)
            If strMarketID.Trim() = strAll Then
                intMarketID = 0
            Else
                intMarketID = CInt(strMarketID)
            End If

            If intMarketID = 0 AndAlso intExchangeID = 0 Then
                If Not (pcboCategory Is Nothing) Then
                    For i = 0 To SEGMENTS.Length - 1
                        If ValidCategoryEMSCombination(pcboCategory.Text, _
                                                       strAll, _
                                                       SEGMENTS(i), strAll) = strAll Then
                            If Not IS_DeliverySegment(i, strNO) Then
                                pcboSegment.Items.Add(strSegments(i))
                            ElseIf pblnShowDelivery = True Then
                                pcboSegment.Items.Add(strSegments(i))
                            End If
                        End If
                    Next i
                Else
                    '*************************************************************************
                    '' fill on the basis of the EMS
                    '*************************************************************************
                    FillSegmentCombo(pcboSegment, pblnAllFlag, pblnShowDelivery)
                End If
            ElseIf intMarketID = 0 AndAlso intExchangeID <> 0 Then
                Dim j As Integer

                ' Market columns run to MARKETS.Length - 1 here, so the table needs that many
                ' columns.
                For j = 0 To MARKETS.Length - 1
                    For i = 0 To SEGMENTS.Length - 1
                        If Not IS_DeliverySegment(i, strNO) OrElse pblnShowDelivery Then
                            If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(intExchangeID, j, i))) Then
                                If Not pcboCategory Is Nothing Then
                                    If pcboCategory.Text <> strAll AndAlso pcboCategory.Text <> MarketNameFO Then
                                        If pblnAllFlag = True Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                            pblnAllFlag = False
                                        Else
                                            If ValidCategoryEMSCombination(pcboCategory.Text, pcboExchange.Text, SEGMENTS(intSegmentIDs(intExchangeID, j, i)), pcboMarket.Text, False) = strAll Then
                                                If intSegmentIDs(intExchangeID, j, i) > 0 Then
                                                    pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                                End If
                                            End If
                                        End If
                                    Else

                                        If pblnAllFlag = True Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                            pblnAllFlag = False
                                        Else
                                            If intSegmentIDs(intExchangeID, j, i) > 0 Then
                                                pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                            End If
                                        End If
                                    End If
                                Else
                                    If pblnAllFlag = True Then
                                        pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                        pblnAllFlag = False
                                    Else
                                        If intSegmentIDs(intExchangeID, j, i) > 0 Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, j, i)))
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    Next

                Next

            Else

                If intExchangeID = 0 AndAlso intMarketID <> 0 Then

                    Dim j As Integer
                    ' Exchange rows run over the EXCHANGES names, so the table needs at least that
                    ' many rows.
                    For j = 0 To EXCHANGES.Length - 1
                        For i = 0 To SEGMENTS.Length - 1
                            If Not IS_DeliverySegment(i, strNO) OrElse pblnShowDelivery Then
                                If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(j, intMarketID, i))) Then
                                    If pblnAllFlag = True Then
                                        pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(j, intMarketID, i)))
                                        pblnAllFlag = False
                                    Else
                                        If intSegmentIDs(j, intMarketID, i) > 0 Then
                                            pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(j, intMarketID, i)))
                                        End If
                                    End If
                                End If
                            End If
                        Next

                    Next

                Else

                    For i = 0 To SEGMENTS.Length - 1
                        If IS_DeliverySegment(i, strNO) Then
                            If pblnShowDelivery = False Then
                                GoTo NotAppending
                            End If
                        End If
                        If Not pcboSegment.Items.Contains(SEGMENTS(intSegmentIDs(intExchangeID, intMarketID, i))) Then
                            If pblnAllFlag = True Then
                                pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, intMarketID, i)))
                                pblnAllFlag = False
                            Else
                                If intSegmentIDs(intExchangeID, intMarketID, i) > 0 Then
                                    pcboSegment.Items.Add(SEGMENTS(intSegmentIDs(intExchangeID, intMarketID, i)))
                                End If
                            End If
                        End If
NotAppending:
                    Next

                End If

            End If
        End Sub


        ''' <summary>
        ''' Returns exchange names by position, with gaps left as Nothing. Any exception, such as
        ''' intExchangeIDs being Nothing, returns Nothing.
        ''' </summary>
        Public Function GetValidExchanges(Optional ByVal pblnAll As Boolean = True) As String()
            Dim arrstrExchange() As String
            Dim i As Integer
            Dim intCnt As Integer = 0

            Try
                ' ReDim with intExchangeIDs.Length gives Length + 1 slots. Example: IDs {0, 1, 0,
                ' 3} give {strAllText, strExchanges(1), Nothing, strExchanges(3), Nothing}, or
                ' with pblnAll False {strExchanges(1), Nothing, strExchanges(3), Nothing,
                ' Nothing}.
                ReDim arrstrExchange(intExchangeIDs.Length)
                If pblnAll = False Then
                    intCnt = 1
                Else
                    intCnt = 0
                    arrstrExchange(0) = strAllText
                End If

                For i = 1 To intExchangeIDs.Length - 1
                    If intExchangeIDs(i) <> 0 Then

                        ' i - intCnt keeps each name at its own position with pblnAll and moves it
                        ' one slot lower without it.
                        arrstrExchange(i - intCnt) = strExchanges(i)
                    End If
                Next i

                Return arrstrExchange
            Catch ex As Exception
            End Try

            Return Nothing
        End Function

        Public Function GetValidExchanges(ByVal pstrMarketId As String) As String()
            ' CInt throws on non-numeric text, and this overload has no handler, so the exception
            ' reaches the caller.
            Return GetValidExchanges(CInt(pstrMarketId))
        End Function

        ''' <summary>The exchanges of one market id (see above).</summary>
        Public Function GetValidExchanges(ByVal pintMarketId As Integer) As String()
            Dim arrlstExchanges As New ArrayList()
            Dim arrstrExchanges() As String
            Dim i As Integer

            Try
                ' Rows from 1 with a nonzero cell in column pintMarketId contribute a name through
                ' their ID and GetExchangeString, so an ID that IsValidExchange rejects shows as
                ' strAll. The result has no gaps; no match gives a zero-length array, and a column
                ' outside the table gives Nothing.
                For i = 1 To intExchangeIDs.Length - 1
                    If intMarketIDs(i, pintMarketId) <> 0 Then

                        arrlstExchanges.Add(GetExchangeString(intExchangeIDs(i).ToString))
                    End If
                Next i

                ReDim arrstrExchanges(arrlstExchanges.Count - 1)
                For i = 0 To arrlstExchanges.Count - 1
                    arrstrExchanges(i) = CStr(arrlstExchanges(i))
                Next i

                Return arrstrExchanges
            Catch ex As Exception
            End Try

            Return Nothing
        End Function

        Public Function GetValidMarkets(Optional ByVal pblnAll As Boolean = True) As String()
            Dim arrstrMarkets() As String
            Dim i As Integer
            Dim j As Integer
            Dim intCnt As Integer = 0
            Dim htMarkets As New Hashtable

            Try
                ' Slots 0 to intMaxMarketID, filled like GetValidExchanges: strAllText at 0 with
                ' pblnAll, and names at their column position, or one lower without it. Unused
                ' positions stay Nothing. Example: max 3 with markets 1 and 3 available and
                ' pblnAll False gives {strMarkets(1), Nothing, strMarkets(3), Nothing}.
                ReDim arrstrMarkets(intMaxMarketID)

                If pblnAll = False Then
                    intCnt = 1
                Else
                    intCnt = 0
                    arrstrMarkets(0) = strAllText
                End If

                For i = 1 To intExchangeIDs.Length - 1
                    For j = 1 To intMaxMarketID
                        If intMarketIDs(i, j) <> 0 Then
                            ' The Hashtable stops a name from being written twice when several
                            ' exchanges share a market.
                            If Not htMarkets.Contains(strMarkets(j)) Then
                                htMarkets.Add(strMarkets(j), strMarkets(j))
                                arrstrMarkets(j - intCnt) = strMarkets(j)
                            End If
                        End If
                    Next j
                Next i

                Return arrstrMarkets
            Catch ex As Exception
            End Try

            Return Nothing
        End Function
        '*******************************************************************************************
        '   Function        : GetValidSegments 
        '                   
        '                   : Return Valid Segments
        Public Function GetValidSegments(Optional ByVal pblnAll As Boolean = True) As String()
            Dim arrstrSegments() As String
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim intCnt As Integer = 0
            Dim htSegments As New Hashtable

            Try
                ' Same scheme over segment positions 1 to intMaxSegmentID; no delivery filter is
                ' applied here.
                ReDim arrstrSegments(intMaxSegmentID)

                If pblnAll = False Then
                    intCnt = 1
                Else
                    intCnt = 0
                    arrstrSegments(0) = strAllText
                End If

                For i = 1 To intExchangeIDs.Length - 1
                    For j = 1 To intMaxMarketID
                        For k = 1 To intMaxSegmentID
                            If intSegmentIDs(i, j, k) <> 0 Then
                                If Not htSegments.Contains(strSegments(k)) Then
                                    htSegments.Add(strSegments(k), strSegments(k))
                                    arrstrSegments(k - intCnt) = strSegments(k)
                                End If
                            End If
                        Next k
                    Next j
                Next i

                Return arrstrSegments
            Catch ex As Exception
            End Try

            Return Nothing
        End Function
        '*******************************************************************************************
        '   Function        : GetCategory 
        '                   
        '                   : Return categoryId based on the category string passed in as 
        '                   : argument
        Public Function GetCategory(ByVal pstrCategory As String) As String
            ' Maps a category name, trimmed and compared ignoring case, to its value constant;
            ' Nothing or an unknown name returns strAll. The result prefixes the combination keys
            ' and, through CInt, indexes the third dimension of intMapMarketID.
            Dim strCategoryID As String = strAll

            If pstrCategory Is Nothing Then
                Return strCategoryID
            End If

            If pstrCategory.Trim().ToUpper() = CTGRY_SECURITIES.ToUpper Then
                strCategoryID = CTGRY_SECURITIES_VALUE
            ElseIf pstrCategory.Trim().ToUpper() = CTGRY_COMMODITIES.ToUpper Then
                strCategoryID = CTGRY_COMMODITIES_VALUE
            ElseIf pstrCategory.Trim().ToUpper() = CTGRY_All.ToUpper Then
                strCategoryID = CTGRY_All_VALUE
            End If

            Return strCategoryID
        End Function
        ''' <summary>
        ''' Setting fit-to-column clears fit-to-header, and clientMarginFitHeader does the reverse,
        ''' so after either call at most one of the pair is True.
        ''' </summary>
        Public Sub clientMarginFitColumn(ByVal blnFitToColumn As Boolean)
            UtilityblnfitColumn = blnFitToColumn
            UtilityblnfitHeader = False
        End Sub
        Public Sub clientMarginFitHeader(ByVal blnFitToHeader As Boolean)
            UtilityblnfitHeader = blnFitToHeader
            UtilityblnfitColumn = False
        End Sub
        ''' <summary>
        ''' The same exclusive rule for the All pair: FitHeaderAll clears the column flag in turn.
        ''' </summary>
        Public Sub FitColumnAll(ByVal blnFitToColumnAll As Boolean)
            UtilityblnfitColumnAll = blnFitToColumnAll
            UtilityblnfitHeaderAll = False
        End Sub
        Public Sub FitHeaderAll(ByVal blnFitToHeaderAll As Boolean)
            UtilityblnfitHeaderAll = blnFitToHeaderAll
            UtilityblnfitColumnAll = False
        End Sub
    End Class
End Namespace

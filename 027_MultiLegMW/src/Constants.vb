' Named indices and fixed values for a multi-leg market watch: positions of fields in broadcast
' records, grid row and column slots for up to five legs, footer buttons and order-validation
' outcomes. Other code turns these members into integers to index string arrays split from
' broadcasts, so a value here must match the position it names in the incoming data. Several enums
' give the same integer to more than one member, so converting a number back to a member name does
' not pick a single meaning.
Option Explicit On
Option Strict On
Imports GUI.Constant

Partial Public Class Constants

    ''' <summary>
    ''' Positions in the grid header layout: three line slots, then a row and column pair for each
    ''' of five legs, then one pair for the column headers, numbered 0 to 14 in order.
    ''' </summary>
    Public Enum MARKET_WATCH_ROWS
        LINE1 = 0
        LINE2 = 1
        LINE3 = 2
        LEG1_HD_ROW = 3
        LEG1_HD_COL = 4
        LEG2_HD_ROW = 5
        LEG2_HD_COL = 6
        LEG3_HD_ROW = 7
        LEG3_HD_COL = 8
        LEG4_HD_ROW = 9
        LEG4_HD_COL = 10
        LEG5_HD_ROW = 11
        LEG5_HD_COL = 12
        COLUMNS_HD_ROW = 13
        COLUMNS_HD_COL = 14
    End Enum

    ''' <summary>
    ''' No explicit values, so the members take 0 to 5 in the order listed, and reordering them
    ''' changes their numbers.
    ''' </summary>
    Public Enum FOOTER_BUTTONS
        MODIFY_ORDER
        BUY
        STRATEGY
        CANCEL_ORDER
        SELL
        OPEN_ORDER
    End Enum

    'INDEX OF BROADCAST.
    Public Enum MWBroadcast

        ''' <summary>
        ''' Indices into a split broadcast record. Many values repeat (15, 16, 18, 24, 25, 30 and 36
        ''' each appear more than once), so these members only work reliably from name to number.
        ''' IMPVOL_LTP, IMPVOL_BID and IMPVOL_ASK (62 to 64) are the cells MWRef fills with implied
        ''' volatility, and BID_PRICE (16) is the cell MWRef.getPrice reads for a buy.
        ''' </summary>
        EXCHANGE_CODE = 2
        LTP_ROW = 7
        LTQ_ROW = 10
        CHANGE_ROW = 12
        PRICE_CHANGE_PERCENTAGE = 36
        CLOSE_ROW = 20
        HIGH_ROW = 22
        LOW_ROW = 23
        SCRIP_NAME_ROW = 37
        VOLUME_ROW = 13
        INSTRUMENT_TYPE = 39
        STRIKE_PRICE = 41
        OPTION_TYPE = 42
        EXPIRY_DATE = 52
        LOT_SIZE = 57
        UNDERLYING_COMPANY = 58
        OPEN_INTEREST_CHANGE_PERCENTAGE = 14
        AVERAGE_TRADED_PRICE = 24
        ASK_QTY = 11
        ASK_PRICE = 9
        BID_QTY = 18
        BID_PRICE = 16
        DAY_MISC = 36
        OW_BID_QTY = 15
        OW_ASK_QTY = 18
        TOTAL_BYUQUANTITY = 15
        TOTAL_SELLQUANTITY = 18
        OPEN_INTEREST = 25
        LASTTRADE_TIME = 6
        TOTAL_OPEN_INTEREST = 25
        OPEN_INTEREST_ROW = 34
        OPEN_INTEREST_HIGH = 55
        OPEN_INTEREST_LOW = 56
        EPOCH_TIME = 1
        CHANGE_IN_NUMBER = 8
        CHANGE_IN_PERCENT = 10
        TOTAL_TRADED_VOLUME = 13
        BID_CHANGE = 16
        ASK_CHANGE = 19
        IMPVOL_LTP = 62
        IMPVOL_BID = 63
        IMPVOL_ASK = 64
        TOTAL_BUY_QUOTE = 28
        TOTAL_SELL_QUOTE = 31
        MARKET_LOT = 30
        BID_PRICE_LITTLE = 17
        ASK_PRICE_LITTLE = 20
        STRIKE_PRICE_LTRAL = 61


        'MW Field
        MarketID = 3
        ''' <summary>
        ''' This second group of positions shares the enum with the first, and some values collide:
        ''' Multiplier and Ask_No_GTC are both 49, ExpiryDate and BestBidOrderSNo are both 76, and
        ''' BidSpread and MWTimeIntervalLow are both 89. Check a new number against both groups
        ''' before adding it.
        ''' </summary>
        Token = 4
        InstrumentName = 40
        IPV = 48
        Multiplier = 49
        Precision = 50
        LowDPR = 54
        HighDPR = 55
        OptionStockIndexType = 63
        Issuer = 69
        CouponDate = 71
        ExpiryDate = 76
        AccruedInterest = 80
        Closing_NAV = 81
        BidSpread = 89

        AvgLtp = 24
        AsOn = 30
        AuctionNo = 31
        AuctionStatus = 32

        TotalLifeTimeVol = 33
        OpenInterest = 34
        OIIncPer = 36
        BidFlag = 46
        AskFlag = 47
        BidPrice = 65
        BidQty = 67
        BidNumRequests = 68

        Ask_No_GTC = 49

        BestBidPrice = 70
        BestAskPrice = 72
        BestBidQty = 71
        BestAskQty = 73

        ActualValue = 74
        BestBidOrderSNo = 75
        BestAskOrderSNo = 76
        PreviousClosingPrice = 77
        CompanyType = 78
        ClosingNAVDate = 82
        MarketStatus = 83
        Strike = 79
        IndexStockName = 98
        TradingSequence = 99
        CallPut = 100
        OptionType = 101
        OpenInterestChange = 85
        OpenInterestHigh = 86
        OpenInterestLow = 87
        MWTimeIntervalHigh = 88
        MWTimeIntervalLow = 89
        MOneRow = 6
        MTwoRow = 9
        MThreeRow = 11
        MFourRow = 3
        MFiveRow = 12
        MSixRow = 13
        MSevenRow = 14
        MEightRow = 15

    End Enum

    Public Enum COL_INDEX
        InstrutmentRow = 5
        SymbolName = 6
        ExpiryDate = 7
        OptionType = 8
        StrikePrice = 9
        LotValue = 13
    End Enum


    Public Enum ROW_INDEX
        ExchangeRow = 2
        AvgPrice = 13
    End Enum

    ''' <summary>
    ''' Implicit values 0 to 9 follow the listed order, so inserting a member shifts the number of
    ''' every later one.
    ''' </summary>
    Public Enum ORDER_PLACING
        INVALID_PRICE
        INVALID_QUANTITY
        INVALID_STOP
        INVALID_DISCLOSQUANTITY
        LESS_BALANCE
        ZERO_QTY
        INVALID_DATE
        ORDER_INPROGRESS
        SYMBOL_ALREADY_EXIST
        TEMPLATE_NOT_SELECT
    End Enum

    Public Enum CastMWBroadcast
        BidAskDepth = 17
    End Enum

    Public Enum UData_Columns
        User_Id = 0
        Symbol_Token = 1
        Segment = 2
        Exch = 3
    End Enum

    Public Enum enumColLength

        BLK_49_COL_LENGTH = 31
        BLK_51_COL_LENGTH = 6
    End Enum

    Public Enum Broadcast11
        Token = 1
        Exchange = 2
        Segment = 3
    End Enum

    Enum CASTBC6_ROW
        Seq_No = 0
        Exchange = 1
        Cash_segment = 2
        Token = 3
        Lot_Size = 4
        Tick = 5
        Symbol = 6
        Instrtype = 7
        Expiry = 8
        Opt_type = 9
        Strike_Price = 10
        Freeze_Qty = 29
    End Enum

    Enum CASTBC3_ROW
        EXCHNAGE = 1
        SEGMENT = 2
        INSTRNAME = 11
    End Enum

    Enum FrozenToken
        Code = 0
        ExchCode = 1
        Token = 2
    End Enum
    Enum StockWatchSymbol
        Token = 1
        ExchangeId = 2
        Segment = 3
    End Enum

    Enum ExchangeMCX
        MULTI_LEG = 5634
        MULTI_LEG_COMBO = 536870923
    End Enum


    Enum TraverseDirection
        UP = 7
        DOWN = 4
    End Enum



    Public Const MULTILEG_COMBO_ROW = 6
    Public Const TVT_ROW = 15
    Public Const CPDPR_ROW = 12
    Public Const FTT_ROW = 10
    Public Const ESMASK_ROW = 23
    Public Const PRECISION_ROW = 50
    Public Const EM_ROW = 43
    Public Const MARKETLOT_ID = 30
    Public Const AT_ROW = 9

    ''' <summary>
    ''' These names match members of MARKET_WATCH_ROWS, and the row values agree. Every column
    ''' constant here is 4, whereas the enum's matching column members are 6, 8, 10, 12 and 14, so
    ''' the two sets cannot be swapped for each other.
    ''' </summary>
    Public Const LEG2_HD_ROW As Integer = 5
    Public Const LEG2_HD_COL As Integer = 4

    Public Const LEG3_HD_ROW As Integer = 7
    Public Const LEG3_HD_COL As Integer = 4

    Public Const LEG4_HD_ROW As Integer = 9
    Public Const LEG4_HD_COL As Integer = 4

    Public Const LEG5_HD_ROW As Integer = 11
    Public Const LEG5_HD_COL As Integer = 4

    Public Const COLUMNS_HD_ROW As Integer = 13
    Public Const COLUMNS_HD_COL As Integer = 4


End Class

/*
 * Holds the front end's named values: string and int constants and enumerations, nested in static
 * classes by area such as Order, PacketFields and Limit. No member here sets a Description, so
 * GetDescription and the combo-box lists show the member names themselves. Only ControllerIDEnum
 * gives its members explicit numbers; every other member's number is its position counting from
 * zero. The same names recur across distinct types (Order.Exchanges and Exchange, TransactionType
 * and BuySellFlag), and moving a value between two of them needs a cast on its number or a parse
 * of its name.
 */
namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The enumerations of the front end, grouped by area.
    /// </summary>
    public static partial class Enumerations
    {
        /// <summary>
        /// These const strings are compiled into each assembly that reads them, so a changed value
        /// reaches a caller only after that caller is rebuilt.
        /// </summary>
        public const string AssignedQty = "AssignedQty";
        public const string TraderName = "TraderName";
        public const string SplitInsID = "SplitInsID";
        public const string SplitQty = "SplitQty";
        /// <summary>
        /// Most constants here repeat their own name as their value; NoRecords, CantExport,
        /// SplitTotalAssignedQty, ExcelExport, AllocationReport, ExportMsg, TRUE, csv and delimiter
        /// do not, so code that needs their text must use the constant rather than nameof.
        /// </summary>
        public const string NoRecords = "No records";
        public const string Alert = "Alert";
        /// <summary>
        /// "True" is the text bool.ToString() gives for true, so an ordinal comparison with a
        /// bool's string matches; against a lowercase "true" it would not.
        /// </summary>
        public const string TRUE = "True";
        public const string CantExport = "Cant export";
        public const string ExportExcelPath = "ExportExcelPath";
        /// <summary>
        /// The value keeps its dot, so AllocationReport + csv gives "Allocation report.csv" with
        /// nothing added between them.
        /// </summary>
        public const string csv = ".csv";
        public const string ExcelFiles = "ExcelFiles";
        public const string ParentQuantity = "ParentQuantity";
        public const string delimiter = ",";
        public const string ParentTradedQuantity = "ParentTradedQuantity";
        public const string SchemeName = "SchemeName";
        public const string ScripName = "ScripName";
        public const string AllocationQty = "AllocationQty";
        public const string BuySell = "BuySell";
        public const string ParentID = "ParentID";
        public const string SplitTotalAssignedQty = "Split total assigned qty";
        public const string SplitID = "SplitID";
        public const string SplitQuantity = "SplitQuantity";
        public const string SplitTradedQuantity = "SplitTradedQuantity";
        public const string MemberName = "MemberName";
        public const string InstUserName = "InstUserName";
        public const string DealerName = "DealerName";
        public const string ExcelExport = "Excel export";
        public const string AllocationReport = "Allocation report";
        public const string Error = "Error";
        public const string ExportMsg = "Export";
        public const string Visible = "Visible";
        public const string Hidden = "Hidden";
        public static partial class Order
        {
            public const string Select = "Select";
            /// <summary>
            /// The members number from Derivative = 0 to NIndices = 15, with Equity = 4; in
            /// Segment, Equity is 2, so a cast by number between the two types lands on a different
            /// member.
            /// </summary>
            public enum ScripSegment
            {
                Derivative,
                Currency,
                EGR,
                Debt,
                Equity,
                NEquity,
                Commodity,
                ITP,
                SLB,
                F,
                EQ,
                NDerivatives,
                NCommodity,
                NNewspaper,
                NForex,
                NIndices
            }
            /// <summary>
            /// AccountType has four of these names in another order: CLIENT is 2 here and 0 there,
            /// so these values are converted by name.
            /// </summary>
            public enum ClientTypes
            {
                INST,
                SPLCLI,
                CLIENT,
                OWN,
                FII,
                FRG,
                CPCO
            }
            /// <summary>
            /// Inside Order the bare name OrderType resolves to this enum; outside it, to
            /// Enumerations.OrderType. IOC is 3 here, while RetType.IOC and Retention.IOC are both
            /// 0.
            /// </summary>
            public enum OrderType
            {
                MARKET,
                STOPLIMIT,
                STOPMARKET,
                IOC,
                SLM,
                MKT,
                SLL
            }
            /// <summary>
            /// These members and their numbers (ZALVITRO 0, NSE 1, NCDEX 2, MCX 3) match
            /// Enumerations.Exchange, so a cast by number between the two keeps the same exchange.
            /// </summary>
            public enum Exchanges
            {
                ZALVITRO,
                NSE,
                NCDEX,
                MCX
            }
            /// <summary>
            /// Shared names carry different numbers across the instrument enums: Call is 2 here but
            /// 0 in ZALVITROCommodityInstrumentType, and PairOption is 1 here but 0 in
            /// DervInstrumentType.
            /// </summary>
            public enum CurrInstrumentType
            {
                Straddle,
                PairOption,
                Call,
                Put,
                Future,
                FUTCUR,
                OPTCUR
            }
            public enum ZALVITROCommodityInstrumentType
            {
                Call,
                Put,
                Future
            }
            public enum DervInstrumentType
            {
                PairOption,
                FutIndex,
                FutStock,
                CallIndex,
                CallStock,
                PutIndex,
                PutStock
            }
            /// <summary>
            /// Each whole name, underscore and suffix included, is the display text, so LIMIT_L
            /// shows as "LIMIT_L".
            /// </summary>
            public enum OrderTypesBatch
            {
                LIMIT_L,
                MKT_G,
                SLMKT_P,
                OCO_L,
                SL_P
            }
            public enum SliceTypes
            {
                Basket
            }
            public enum Retention
            {
                IOC
            }
            /// <summary>
            /// OrderTypes.MARKET and Order.OrderType.MARKET.ToString() both give "MARKET", so texts
            /// from either side compare equal; STOPLOSS, OCO, LIMIT and AUCTION have no member in
            /// Order.OrderType.
            /// </summary>
            public static class OrderTypes
            {
                public const string STOPLOSS = "STOPLOSS";
                public const string OCO = "OCO";
                public const string MARKET = "MARKET";
                public const string LIMIT = "LIMIT";
                public const string AUCTION = "AUCTION";
            }
            public static class MessageCategories
            {
                public const string Confirmation = "Confirmation";
                public const string Enquiry = "Enquiry";
            }
            public enum OrderSource
            {
                D
            }
            public enum Status
            {
                Ack
            }
            public enum BuySellTxt
            {
                Buy,
                Sell
            }
            /// <summary>
            /// The constant holds a value of PriceConditionType from the Model.Institution
            /// namespace, which is fixed into callers at compile time just as the strings are.
            /// </summary>
            public static class ShareMemory
            {
                /// <summary>The price conditions of an instruction the order screens test for.</summary>
                public static class PriceCondition
                {
                    /// <summary>Priced against the last traded price (the market).</summary>
                    public const CommonFrontEnd.Model.Institution.PriceConditionType LTP = CommonFrontEnd.Model.Institution.PriceConditionType.LTM;
                }
            }
            public enum IndustrySegment
            {
                Currency,
                Commodity
            }
            public enum Modes
            {
                A,
                D,
                U,
                ADD
            }
            /// <summary>
            /// These names match Segment's EQUITY, CURRENCY and COMMODITY, but their numbers are 0,
            /// 1 and 2 here against 10, 11 and 12 there.
            /// </summary>
            public enum AdminSegments
            {
                EQUITY,
                CURRENCY,
                COMMODITY
            }
            public enum RetType
            {
                IOC,
                EOS,
                EOD
            }
            /// <summary>
            /// B = 0 and S = 1, the same numbers as TransactionType and as BuySellTxt's Buy and
            /// Sell, so a cast by number between these three keeps the side.
            /// </summary>
            public enum BuySellFlag
            {
                B,
                S
            }
            public enum ExchangeSegments
            {
                CM
            }
            public enum LimitMenus
            {
                ZALVITRO_CASH,
                NSE_CASH,
                NSE_CDS,
                ZALVITRO_CDS,
                MCX_CDS
            }
        }
        /// <summary>
        /// Names differing only in case are separate members: Equity is 2 and EQUITY is 10,
        /// Currency is 4 and CURRENCY is 11, Commodity is 5 and COMMODITY is 12.
        /// </summary>
        public enum Segment
        {
            EGR,
            Derivative,
            Equity,
            NEquity,
            Currency,
            Commodity,
            Debt,
            COMM,
            MFIndia,
            Derivatives,
            EQUITY,
            CURRENCY,
            COMMODITY,
            BSEMF
        }
        public static class ButtonCaptions
        {
            public const string REQUEST = "REQUEST";
            public const string CLIENT = "CLIENT";
        }
        public enum SegmentId
        {
            BOWNSE,
            BOWBSE,
            ZALVITRO
        }
        /// <summary>
        /// The default of any enum in this file is its first member, since it is numbered 0; an
        /// unset Role reads as Trader.
        /// </summary>
        public enum Role
        {
            Trader,
            InstDealer,
            Admin,
            InstAdmin,
            FundManager,
            NormalDealer,
            AssistantDealer,
            BrokerAdmin
        }
        /// <summary>
        /// VALIDATED is the only member and is 0, so an unset TokenValidStatus already equals
        /// VALIDATED.
        /// </summary>
        public static class Common
        {
            public enum TokenValidStatus
            {
                VALIDATED
            }
        }
        /// <summary>
        /// Buy is the only member and is 0, so default(Side) is Buy.
        /// </summary>
        public enum Side
        {
            Buy
        }
        /// <summary>
        /// Seventeen members, from Return = 0 to ReadySlice = 16; a new member placed anywhere but
        /// the end renumbers every member after it.
        /// </summary>
        public enum OrderExecutionStatus
        {
            Return,
            Exits,
            InstOrder,
            StopExist,
            RstopExist,
            RemoveStopLoss,
            Deleted,
            Executed,
            AuctionBatch,
            AuctionExists,
            AuctionDeleted,
            AuctionTrade,
            BasketOrder,
            AuctionTouchLineBatch,
            Pending,
            OrderCancelled_Return,
            ReadySlice
        }
        public enum OrderType
        {
            LimitOrder,
            BOC,
            STP_L,
            L
        }
        public enum ReturnedOrderReason
        {
            MASSCANCEL,
            RRM,
            OTHER
        }
        public enum WindowName
        {
            Stoploss_OE,
            Pending_OE,
            Normal_OE,
            Fast_OE,
            Auction_Batch,
            OddLot,
            Exchange_Default_Profile,
            OrderSlicing
        }
        public static class ScreenName
        {
            public const string CreateNewOrder = "CreateNewOrder";
            public const string Delete = "Delete";
        }
        /// <summary>
        /// Enums.ScreenId further down is a separate type; inside Enums the bare name ScreenId
        /// resolves to that nested one.
        /// </summary>
        public enum ScreenId
        {
            AuctionPending,
            STOPLOSS
        }
        public enum AccessRights
        {
            FullyExecuted
        }
        public enum DataType
        {
            OtpLogon
        }
        public enum EventLogs
        {
            BL_Error
        }
        public enum Severity
        {
            ERROR,
            FATAL
        }
        public enum ErrorCodes
        {
            Defined
        }
        public enum OrderEntryWindow
        {
            Normal,
            Fast,
            Swift,
            InstitueParentInstruction,
            InstitueSplitInstruction
        }
        public enum OrderCommandNo
        {
            ReturnOrder,
            OnlineUserProformaReq,
            TraderTradePersonalDownload
        }
        public enum TCMDownloadCheck
        {
            DISCONNECTED,
            UPGRADE_TCM_VERSION,
            NO_UPGRADE_TCM_VERSION
        }
        public enum TCMContentDwonloadStatus
        {
            FROM_SERVER,
            FROM_CONFIG
        }
        public enum Connection
        {
            L
        }
        /// <summary>
        /// B = 0 and S = 1, as in Order.BuySellFlag, but the two are distinct types.
        /// </summary>
        public enum TransactionType
        {
            B,
            S
        }
        public enum TradingConfigurationDefault
        {
            SlicedOrderMaxValue,
            SlicedOrderDisclosedQty
        }
        public enum Bow_ClientStatus
        {
            Active,
            InActive,
            Suspended
        }
        public enum Bow_ClientType
        {
            Normal,
            Dealer,
            Administrator,
            NRI
        }
        public enum Bow_Exchange
        {
            ZALVITRO,
            NSE
        }
        public enum Bow_Market
        {
            Equity,
            Derivative,
            Currency,
            Commodity
        }
        /// <summary>
        /// HardReset is a const int, so like the strings it is copied into each caller at compile
        /// time.
        /// </summary>
        public static class DataGridReset
        {
            public const int HardReset = 1;
        }
        public enum EMarketSegment
        {
            BSECURR,
            BSECOMM,
            BSEEGR,
            ZALVITRO_BSESGXCASH,
            BSECASH,
            BSEDERV
        }
        public enum EStrategyType
        {
            PAIR,
            COVERED_STRADDLE
        }
        public static class Limit
        {
            public enum limitLev
            {
                Equity_Cash,
                Equity_Der,
                Currency_Der,
                Commodity_Der,
                EGR
            }
        }
        public enum Exchange
        {
            ZALVITRO,
            NSE,
            NCDEX,
            MCX
        }
        public enum NMarketType
        {
            Pre_Open,
            Both,
            Normal,
            Call_Auction
        }
        public enum MSCIndicator
        {
            Abort,
            Terminate,
            Allow
        }
        public enum OrderAction
        {
            Process,
            Delete,
            Modify
        }
        /// <summary>
        /// The reply code, request string and message code sit together here; the string
        /// "_ReverseAuction" differs from MsgCode.ReverseAuction.ToString() by its leading
        /// underscore.
        /// </summary>
        public static class PacketFields
        {
            public enum AuctionReplyCode
            {
                SUCCESS
            }
            public static class AuctionRequestCodes
            {
                public const string _ReverseAuction = "_ReverseAuction";
            }
            public enum MsgCode
            {
                ReverseAuction,
                RecAmendOrder
            }
        }
        public enum eAuctionMapsConnection
        {
            CONNECTED,
            NOT_CONNECTED
        }
        public enum eMODULES
        {
            _COMMON
        }
        public enum eFILENAME
        {
            MARKET_DEPTH_DETAILS
        }
        /// <summary>
        /// Eleven members, numbered from BowLogOffRequest = 0 to BowNSENiftyIndicesDeleteRequest =
        /// 10.
        /// </summary>
        public enum Bow_MessageType
        {
            BowLogOffRequest,
            BowLoginRequest,
            BowCHGPasswordRequest,
            BowListMarginPositionRequest,
            BowBCastRequestMessageType,
            BowMarketPictureRequestMessageType,
            BowMarketPictureRequestDeleteMessageType,
            BowTouchlineRequestMessageType,
            BowRemoveTouchlineRequestMessageType,
            BowNSENiftyIndicesRequest,
            BowNSENiftyIndicesDeleteRequest
        }
        public enum OrderLogs
        {
            NorOrderMessage
        }
        public enum EventsListener
        {
            BowMsg,
            NORMAL_RESPONSE_MESSAGE
        }
        public enum MCXHeaderTokens
        {
            ReturnDownload,
            NormalDownload,
            ReturnStopLossDownload,
            StopLossDownload
        }
        /// <summary>
        /// Trader is 1 here but 0 in Role, so the two enums do not convert by number.
        /// </summary>
        public enum ControllerType
        {
            Controller,
            Trader,
            ControllerOnline,
            Admin
        }
        /// <summary>The message codes (Messages.xml) of the trades of a trade download.</summary>
        public enum ControllerIDEnum
        {
            /// <summary>
            /// Only this enum sets a number; the next member follows from it, so
            /// Admin_UnderlyingTrade_UMSReply is 1029. An int such as 1030 still casts to this
            /// type, but Enum.IsDefined returns false for it and ToString prints "1030".
            /// </summary>
            User_UnderlyingTrade_UMSReply = 1028,
            Admin_UnderlyingTrade_UMSReply
        }
        public enum LineCapabilities
        {
            Version46
        }
        public enum DealerTerminalType
        {
            BrokerDealerAdmin,
            BrokerDealerAdminTrader,
            BrokerDealerTrader,
            BranchAdmin
        }
        /// <summary>
        /// G = 0 and L = 1 here and in DOTOrderTypeList, so a cast by number keeps the letter; P
        /// exists only in DOTOrderTypeList.
        /// </summary>
        public enum OrderTypeList
        {
            G,
            L
        }
        public enum OrderPriceType
        {
            Limit,
            Market
        }
        public enum AUDIdentifier
        {
            Update,
            Add
        }
        public enum LoginResponse
        {
            Equity,
            Commodity,
            Currency
        }
        public enum OTMOrderScreen
        {
            NOE
        }
        public static class Enums
        {
            public enum ScreenId
            {
                NormalOrderEntry
            }
            public enum ExceptionSeverity
            {
                Low
            }
        }
        public enum SliceType
        {
            Normal,
            TimeBased
        }
        /// <summary>
        /// LTP is 0, so an unset NatureOfPrice reads as LTP rather than Fix.
        /// </summary>
        public enum NatureOfPrice
        {
            LTP,
            Fix
        }
        public enum InputParameter
        {
            Value,
            Qty
        }
        /// <summary>
        /// Production is 0, so an unset ConnectivityModeList reads as Production.
        /// </summary>
        public enum ConnectivityModeList
        {
            Production,
            Simulation
        }
        public enum EventLogLevels
        {
            Critical
        }
        public enum AccountType
        {
            CLIENT,
            OWN,
            INST,
            SPLCLI
        }
        public enum DOTOrderTypeList
        {
            G,
            L,
            P
        }
        public enum PriceLimit
        {
        }
    }
}

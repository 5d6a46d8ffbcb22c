/*
 * Holds the front end's fixed texts, keys and format patterns as static classes, grouped by the
 * screens that read them. Values come in two forms. Const fields are fixed into each using
 * assembly when that assembly is built, so a changed value reaches callers only after they are
 * rebuilt. Parameterless static methods return a literal on every call. No class keeps state or
 * has instances, and nothing here checks input; format patterns get their arguments from the
 * caller. Several names appear in more than one class with different values or types, so the
 * qualifying class decides which value a caller gets.
 */
namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Constants of Launchpad.
    /// </summary>
    public static class ApplicationParameters
    {
        /// <summary>
        /// The value is the field's own name, so any lookup keyed by it matches only the exact,
        /// case-sensitive text "clientCode".
        /// </summary>
        public const string clientCode = "clientCode";
    }

    /// <summary>
    /// Constants of ConsolidatedMBPVM, EQContractSelectorVM, ExchangeMarketVM and others.
    /// </summary>
    public static class BowConstants
    {
        /// <summary>
        /// These ints repeat EX_ZALVITRO_VALUE and EX_NSE_VALUE from BOWDef below. The two copies
        /// are separate constants, so keeping them equal takes an edit in both places.
        /// </summary>
        public const int EX_ZALVITRO_VALUE = 1;
        public const int EX_NSE_VALUE = 2;
        /// <summary>
        /// Every string constant in this class holds its own name as text; for example, MKT_EQUITY
        /// is "MKT_EQUITY". An ordinal comparison with these matches only that upper-case spelling.
        /// </summary>
        public const string MKT_EQUITY = "MKT_EQUITY";
        public const string EX_ZALVITRO = "EX_ZALVITRO";
        public const string EX_NSE = "EX_NSE";
        public const string MKT_CURRENCY = "MKT_CURRENCY";
        /// <summary>
        /// The value is the word itself, not a single separator character. "A" + KEY_SEPERATOR +
        /// "B" gives "AKEY_SEPERATORB", and splitting on it looks for the whole word.
        /// </summary>
        public const string KEY_SEPERATOR = "KEY_SEPERATOR";
        /// <summary>
        /// A string here, while BOWDef.MKT_EQUITY_VALUE is the int 1. The two share a name but not
        /// a type, so the qualified name a caller writes decides whether it gets text or a number.
        /// </summary>
        public const string MKT_EQUITY_VALUE = "MKT_EQUITY_VALUE";
        /// <summary>
        /// As with KEY_SEPERATOR, joining parts with this puts the full word COMBINED_KEY_SEPERATOR
        /// between them.
        /// </summary>
        public const string COMBINED_KEY_SEPERATOR = "COMBINED_KEY_SEPERATOR";
        public const string MKT_CURRENCY_VALUE = "MKT_CURRENCY_VALUE";
        public const string MKT_EGR = "MKT_EGR";
        public const string MKT_SLB = "MKT_SLB";
        public const string MKT_EGR_VALUE = "MKT_EGR_VALUE";
        public const string COMPANY_NM = "COMPANY_NM";
        public const string EXPIRY_DATE = "EXPIRY_DATE";
        /// <summary>
        /// An upper-case word; input that differs only in case matches it only under a
        /// case-insensitive comparison.
        /// </summary>
        public const string ALL = "ALL";
        public const string EX_NCDEX = "EX_NCDEX";
        public const string EX_MCX = "EX_MCX";
        public const string MKT_COMMODITIES = "MKT_COMMODITIES";
        public const string MKT_REPO = "MKT_REPO";
        public const string MKT_ITP = "MKT_ITP";
        public const string MKT_OFS = "MKT_OFS";
        public const string MKT_DEBT = "MKT_DEBT";
        public const string MKT_DERIVATIVE = "MKT_DERIVATIVE";
        /// <summary>
        /// Repeats MKT_EQUITY, EX_ZALVITRO, EX_NSE and MKT_EGR with the same text as the outer
        /// class. Inside BOWDef and its nested classes, a bare name such as MKT_EQUITY resolves to
        /// BOWDef's member before the outer one.
        /// </summary>
        public static class BOWDef
        {
            public const string MKT_EQUITY = "MKT_EQUITY";
            public const string EX_ZALVITRO = "EX_ZALVITRO";
            public const string EX_NSE = "EX_NSE";
            public const string MKT_EGR = "MKT_EGR";
            // The exchange and market ids of Constants.General.
            public const int EX_ZALVITRO_VALUE = 1;
            public const int EX_NSE_VALUE = 2;
            /// <summary>
            /// Equal to EX_ZALVITRO_VALUE: both are 1, so the number alone does not tell whether an
            /// exchange or a market is meant; only the field it came from does.
            /// </summary>
            public const int MKT_EQUITY_VALUE = 1;
            public static class VNPropertyNameConstants
            {
                /// <summary>
                /// PROP_THEMEBRUSHCOLOR holds its own name; the other values in this class are
                /// spaced words or a different name.
                /// </summary>
                public const string PROP_THEMEBRUSHCOLOR = "PROP_THEMEBRUSHCOLOR";
                public const string PROP_THEMEFONTBRSUH = "PROP theme font b rs uh";
                public const string PROP_THEMEBRSUH = "PROP theme b rs uh";
                /// <summary>
                /// The value "objColumnList" differs from the field's name. Where it is passed as a
                /// property name in a change notice, WPF matches it to a property by exact,
                /// case-sensitive name.
                /// </summary>
                public const string PROP_OBJCOLUEMNLIST = "objColumnList";
                public const string PROP_VMSCREENLISTSELECTIONCHNGD = "PROP v msc re en list selection chngd";
            }
            public static class ORWStringConstant
            {
                /// <summary>
                /// A user-facing sentence with ordinary capitalisation, unlike the key-style values
                /// around it.
                /// </summary>
                public const string SAVED_SUCCESSFULLY = "Saved successfully";
            }
            public static class ScreenConstants
            {
                /// <summary>
                /// MODE_THICK_CLIENT and PARAMROWCOUNT hold their own names; the URL and
                /// user-screen-field entries below hold words with spaces.
                /// </summary>
                public const string MODE_THICK_CLIENT = "MODE_THICK_CLIENT";
                public const string PARAMROWCOUNT = "PARAMROWCOUNT";
                /// <summary>
                /// The value is plain words with spaces, not an address; used as a key, it matches
                /// only this exact text.
                /// </summary>
                public const string URL_EDIT_USER_SCREEN_FIELDS = "URL EDIT USER screen fields";
                public const string USERSCREENFIELDFIELDNAME = "User screen field field name";
                public const string USERSCREENFIELDFIELDPARAMETERS = "User screen field field parameters";
                public const string USERSCREENFIELDFIELDSORT = "User screen field field sort";
                public const string USERSCREENFIELDFIELDORDER = "User screen field field order";
            }
        }
    }

    /// <summary>
    /// Constants of MemoryManager.
    /// </summary>
    public static class BrokerChatServerConstants
    {
        /// <summary>
        /// A custom date pattern: two-digit day, two-digit month, four-digit year. When formatting,
        /// "/" is replaced by the current culture's date separator, so a culture that uses "-" or
        /// "." prints that character instead; parsing with this pattern follows the same rule.
        /// </summary>
        public const string ISO_DATE_FORMAT = "dd/MM/yyyy";
        /// <summary>
        /// The same pattern as ISO_DATE_FORMAT, so the two give identical text for any date and
        /// culture.
        /// </summary>
        public const string ISO_DATE_STAMP1 = "dd/MM/yyyy";
        /// <summary>
        /// A composite pattern with three placeholders. String.Format(PARENT_CHAT_LOG_FILE_NM, "a",
        /// "b", "c") gives "ParentChatLogNm_a_b_c"; passing fewer than three arguments throws
        /// FormatException.
        /// </summary>
        public const string PARENT_CHAT_LOG_FILE_NM = "ParentChatLogNm_{0}_{1}_{2}";
        /// <summary>
        /// Holds the word UMSDATA_SEP, so using it as a separator places or finds that whole word
        /// between fields.
        /// </summary>
        public const string UMSDATA_SEP = "UMSDATA_SEP";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class ClassName
    {
        /// <summary>
        /// A static method named ToString, called as ClassName.ToString(). It is not an override,
        /// and since the class has no instances, formatting an object never reaches it.
        /// </summary>
        public static string ToString() => "Class name";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class CommaSeparater
    {
        /// <summary>
        /// Returns the words "Comma separater", not a comma character, so code that splits or joins
        /// with it uses this whole text.
        /// </summary>
        public static string GetStringValue() => "Comma separater";
    }

    /// <summary>
    /// Constants of OptionCalculatorVM, MainWindowVM.
    /// </summary>
    public static class ConstantParameters
    {
        /// <summary>
        /// Both values are words with spaces; used as a key or setting name, they match only this
        /// exact text.
        /// </summary>
        public const string ZALVITROClienMasterDBPath = "Zalvitro clien master DB path";
        public const string ZALVITROClienMasterDBBackupPath = "Zalvitro clien master DB backup path";
        /// <summary>
        /// The futures codes, option types and option styles that follow each hold their own name
        /// as text.
        /// </summary>
        public const string C_FUTIDX = "C_FUTIDX";
        public const string C_FUTSTK = "C_FUTSTK";
        public const string C_FUT = "C_FUT";
        public const string C_OptionType_CE = "C_OptionType_CE";
        public const string C_OptionType_PE = "C_OptionType_PE";
        public const string optionStyleEuropean = "optionStyleEuropean";
        public const string optionStyleAmerican = "optionStyleAmerican";
        /// <summary>
        /// Master, LogInExchange and SegmentOPTSTK also equal their own names.
        /// </summary>
        public const string Master = "Master";
        public const string LogInExchange = "LogInExchange";
        public const string SegmentOPTSTK = "SegmentOPTSTK";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class CPDisplayMessage
    {
        /// <summary>
        /// Both methods return the same text, "CP display". A change to one leaves the other as it
        /// was, so the two can differ after an edit to only one.
        /// </summary>
        public static string ToString() => "CP display";
        public static string GetStringValue() => "CP display";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class CPSubWin
    {
        /// <summary>
        /// Each of these Validations classes exposes one method that returns a fixed text. A call
        /// site has to use the method name the class defines, here GetStringValue.
        /// </summary>
        public static string GetStringValue() => "CP sub win";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class DecimalSeparater
    {
        public static string GetStringValue() => "Decimal separater";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class EC_MarketWatchView
    {
        /// <summary>
        /// The values are readable words rather than the field names. Ordinal equality is
        /// case-sensitive, so "Connection NOT available" keeps its upper-case NOT.
        /// </summary>
        public const string FRONTEND_SUBSCRIPTION_PENDING = "Front end subscription pending";
        public const string FRONTEND_INVALID_SCICODE = "Front end invalid sc i code";
        public const string CONNECTION_NOT_AVAILABLE = "Connection NOT available";
        public const string ERROR_VALIDATION_SCRIP_DETAILS = "Error validation scrip details";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class EC_PlaceOrderView
    {
        // Validations
        public const string FRONTEND_WEIGHT_VALID_VALUE = "Front end weight valid value";
        /// <summary>
        /// Nearly every value in this class is the field name rewritten as spaced words;
        /// FRONTEND_SCRIPS is the exception and holds its own name unchanged.
        /// </summary>
        public const string FRONTEND_BUYSELL_FIELD_EMPTY = "Front end buysell field empty";
        public const string FRONTEND_BUYVALUE_SIZE_GREATER = "Front end buy value SIZE greater";
        public const string FRONTEND_TRIGGERPRICE_SIZE_GREATER_INTMAXVALUE = "Front end triggerprice SIZE greater int max value";
        public const string FRONTEND_SCRIP_MARKETPRICES_ZERO = "Front end scrip market prices ZERO";
        public const string FRONTEND_SCRIPS = "FRONTEND_SCRIPS";
        public const string FRONTEND_SCRIP_CODE = "Front end scrip CODE";
        public const string FRONTEND_QTY_ENTER_VALID_VALUE = "Front end QTY enter valid value";
        public const string FRONTEND_QTY_MULT_OF_LOT_SIZE = "Front end QTY MULT OF LOT SIZE";
        public const string FRONTEND_QTY_LOT_SIZE_INVALID = "Front end QTY LOT SIZE invalid";
        public const string FRONTEND_RESERVEDQTY_VALID = "Front end reserved qty valid";
        public const string FRONTEND_RESERVEDQTY_GREATERTHAN_QTY = "Front end reserved qty greater than QTY";
        /// <summary>
        /// Only a text; the ten-percent rule it names is not checked in this class.
        /// </summary>
        public const string FRONTEND_RESERVEDQTY_MORETHAN_TEN_PERCENT = "Front end reserved qty more than TEN percent";
        public const string FRONTEND_RESERVEDQTY_MULTIPLIER_OF_LOTSIZE = "Front end reserved qty multiplier OF lotsize";
        public const string FRONTEND_PROT_PER_EMPTY = "Front end PROT PER empty";
        public const string FRONTEND_PROT_PER_VALIDATE = "Front end PROT PER validate";
        public const string FRONTEND_PROT_PER_NEGATIVE = "Front end PROT PER negative";
        public const string FRONTEND_PROTECTION_VALUE_GREATER = "Front end protection value greater";
        /// <summary>
        /// The empty-field texts for retention status and client id are separate constants, one per
        /// field.
        /// </summary>
        public const string FRONTEND_ORDER_RETENTION_STATUS_EMPTY = "Front end order retention status empty";
        public const string FRONTEND_CLIENT_ID_EMPTY = "Front end client ID empty";
        public const string FRONTEND_CLIENT_ID_GREATER = "Front end client ID greater";
        public const string FRONTEND_WRONG_SCRIPCODE_FOR_INSTITUTIONAL = "Front end wrong scripcode FOR institutional";
        public const string FRONTEND_WRONG_SCRIPCODE_FOR_INSTITUTIONAL_HEADER = "Front end wrong scripcode FOR institutional header";
        public const string FRONTEND_PARTICIPANT_CODE_VALUE_GREATER = "Front end participant CODE value greater";
        public const string FRONTEND_VALIDATION_ERROR = "Front end validation error";
        public const string FRONTEND_SCRIPCODE_EMPTY = "Front end scripcode empty";
        public const string FRONTEND_SCRIPCODE_EMPTY_SELECT = "Front end scripcode empty select";
        public const string FRONTEND_SCRIP_CODE_INVALID = "Front end scrip CODE invalid";
        public const string FRONTEND_VALUE_EMPTY = "Front end value empty";
        public const string FRONTEND_VALID_VALUE_LIES = "Front end valid value LIES";
        public const string FRONTEND_PRICE_NEGATIVE = "Front end price negative";
        public const string FRONTEND_PRICE_EMPTY = "Front end price empty";
        public const string FRONTEND_PRICE_DIGITS = "Front end price digits";
        public const string FRONTEND_PRICE_LIMIT = "Front end price limit";
        public const string FRONTEND_PRICE_NOT_VALID = "Front end price NOT valid";
        public const string FRONTEND_PRICE_INVALD_TICK_SIZE = "Front end price in val d TICK SIZE";
        public const string FRONTEND_PRICE_TICK_ZERO = "Front end price TICK ZERO";
        public const string FRONTEND_TRIGGER_BLANK = "Front end trigger blank";
        public const string FRONTEND_TRIGGER_VALID_VALUE = "Front end trigger valid value";
        public const string FRONTEND_TRIGGER_INVALID_PRICE = "Front end trigger invalid price";
        public const string FRONTEND_TRIGGER_LESSER = "Front end trigger lesser";
        public const string FRONTEND_TRIGGER_GREATER = "Front end trigger greater";
        public const string FRONTEND_PRICE_VALIDATE = "Front end price validate";
        public const string FRONTEND_PRICE_ENTER_VALIDNUMBER = "Front end price enter valid number";
        public const string FRONTEND_PRICE_MAXNO_DECIMALS = "Front end price maxno decimals";
        public const string FRONTEND_PRICE_RANGE = "Front end price range";
        public const string FRONTEND_PRICE_TO = "Front end price TO";
        public const string FRONTEND_BUYSELL_ENTER_VALID = "Front end buysell enter valid";
        public const string FRONTEND_BUYSELL_INVALID_DATA = "Front end buysell invalid DATA";
        public const string FRONTEND_BUYQTY_EMPTY_DATA = "Front end buyqty empty DATA";
        public const string FRONTEND_BUYQTY_ENTER_VALID = "Front end buyqty enter valid";
        public const string FRONTEND_BUYQTY_GREATER = "Front end buyqty greater";
        public const string FRONTEND_BUYQTY_INVALID_DATA = "Front end buyqty invalid DATA";
        public const string FRONTEND_RESERVEDQTY_EMPTY_DATA = "Front end reserved qty empty DATA";
        public const string FRONTEND_RESERVEDQTY_NOTEXCESS_LENGTH = "Front end reserved qty not excess length";
        public const string FRONTEND_RESERVEDQTY_INVALID_VALUE = "Front end reserved qty invalid value";
        public const string FRONTEND_RESERVEDQTY_GREATER = "Front end reserved qty greater";
        public const string FRONTEND_RESERVEDQTY_VALUE_GREATER = "Front end reserved qty value greater";
        public const string FRONTEND_RESERVEDQTY_LESSGREATEQ_QTY = "Front end reserved qty less g re at eq QTY";
        public const string FRONTEND_RESERVEDQTY_INVALID_DATA = "Front end reserved qty invalid DATA";
        public const string FRONTEND_BUYQTY_MULTIPLIER_OF_LOTSIZE = "Front end buyqty multiplier OF lotsize";
        public const string FRONTEND_ORDER_EXCHANGE_NOT_CONNECTED = "Front end order exchange NOT connected";
        public const string FRONTEND_ORDER_CURRENCY_NOT_CONNECT = "Front end order currency NOT connect";
        /// <summary>
        /// The three not-connected texts cover the exchange, currency and commodity cases, one
        /// constant each.
        /// </summary>
        public const string FRONTEND_ORDER_COMMODITY_NOT_CONNECTED = "Front end order commodity NOT connected";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorCategoryString
    {
        /// <summary>
        /// Holds "QTY" in upper case, the same text as the field name.
        /// </summary>
        public const string QTY = "QTY";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageAuctionLimitForNOD
    {
        /// <summary>
        /// From here on, each ErrorMessage class has one method returning a fixed text. Most name
        /// it GetStringValue. The DAY, EOS, GTC, GTD, IOC, ForMarketOrder and market-protection
        /// classes name it ToString instead.
        /// </summary>
        public static string GetStringValue() => "Error auction limit for NOD";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageBOW_ClientId0
    {
        public static string GetStringValue() => "Error BOW client id0";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageBOW_ClientId2
    {
        public static string GetStringValue() => "Error BOW client id2";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageBOW_ClientId3
    {
        public static string GetStringValue() => "Error BOW client id3";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageClientIDCannotBePipe
    {
        public static string GetStringValue() => "Error client ID cannot be pipe";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageClientIDCannotBeSpace
    {
        public static string GetStringValue() => "Error client ID cannot be space";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageClientIDInvalid
    {
        public static string GetStringValue() => "Error client ID invalid";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageClientIDLength
    {
        public static string GetStringValue() => "Error client ID length";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageClientTypeEmpty
    {
        public static string GetStringValue() => "Error client type empty";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageClientTypeInvalidInstSeg
    {
        public static string GetStringValue() => "Error client type invalid inst seg";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageClientTypeValidRangeCheck
    {
        public static string GetStringValue() => "Error client type valid range check";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageCPClientClientType
    {
        public static string GetStringValue() => "Error CP client client type";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageCPCodeClientID
    {
        public static string GetStringValue() => "Error CP code client ID";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageCPCodeDependent
    {
        public static string GetStringValue() => "Error CP code dependent";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageCPCodeMaxLength
    {
        public static string GetStringValue() => "Error CP code max length";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageCPOrderCodeandClientID
    {
        public static string GetStringValue() => "Error CP order code and client ID";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageDAY
    {
        /// <summary>
        /// Returns the bare code "DAY". The EOS, GTC, GTD and IOC classes return their codes the
        /// same way: upper case and without an "Error" prefix.
        /// </summary>
        public static string ToString() => "DAY";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageEOS
    {
        public static string ToString() => "EOS";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageForMarketOrder
    {
        public static string ToString() => "Error for market order";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageGTC
    {
        public static string ToString() => "GTC";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageGTD
    {
        public static string ToString() => "GTD";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageInstVsClient
    {
        public static string GetStringValue() => "Error inst vs client";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageInstVsClientClientType
    {
        public static string GetStringValue() => "Error inst vs client client type";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageIOC
    {
        public static string ToString() => "IOC";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageMarketOrderNotValid
    {
        public static string GetStringValue() => "Error market order not valid";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageMarketProtectionPercentEmpty
    {
        /// <summary>
        /// The market-protection texts use ToString while the trigger-price texts use
        /// GetStringValue, so moving a call from one class to another also means changing the
        /// method name.
        /// </summary>
        public static string ToString() => "Error market protection percent empty";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageMarketProtectionPercentLimitExceeded
    {
        public static string ToString() => "Error market protection percent limit exceeded";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageMarketProtectionPercentTwoDecimalPoints
    {
        public static string ToString() => "Error market protection percent two decimal points";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageMarketProtectionPercentWrongFormat
    {
        public static string ToString() => "Error market protection percent wrong format";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageOrderTypeInvalidLength
    {
        public static string GetStringValue() => "Error order type invalid length";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageOrderTypeIOCStatergy
    {
        public static string GetStringValue() => "Error order type IOC statergy";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageOrderTypeMarketStatergy
    {
        public static string GetStringValue() => "Error order type market statergy";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageOrderTypeSLM
    {
        public static string GetStringValue() => "Error order type SLM";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageRetentionEmpty
    {
        public static string GetStringValue() => "Error retention empty";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageRetentionInvalid
    {
        public static string GetStringValue() => "Error retention invalid";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageTriggerPriceFourDecimalPoints
    {
        /// <summary>
        /// The four-decimal and two-decimal trigger texts each come in two wordings,
        /// "DecimalPoints" and "InDecimal", and all four strings are distinct.
        /// </summary>
        public static string GetStringValue() => "Error trigger price four decimal points";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageTriggerPriceInFourDecimal
    {
        public static string GetStringValue() => "Error trigger price in four decimal";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageTriggerPriceInTwoDecimal
    {
        public static string GetStringValue() => "Error trigger price in two decimal";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageTriggerPriceLimitExceeded
    {
        public static string GetStringValue() => "Error trigger price limit exceeded";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageTriggerPriceMultipleDecimalPoints
    {
        public static string GetStringValue() => "Error trigger price multiple decimal points";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageTriggerPriceNotAsperTickSize
    {
        public static string GetStringValue() => "Error trigger price not asper tick size";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageTriggerPriceNotZero
    {
        public static string GetStringValue() => "Error trigger price not zero";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageTriggerPriceTwoDecimalPoints
    {
        public static string GetStringValue() => "Error trigger price two decimal points";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorMessageTriggerPriceWrongFormat
    {
        public static string GetStringValue() => "Error trigger price wrong format";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class ErrorType
    {
        /// <summary>
        /// Lower-case "success"; an ordinal comparison with "Success" or "SUCCESS" does not match.
        /// </summary>
        public const string success = "success";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class ExchangeSpecificConstants
    {
        /// <summary>
        /// Short display texts. messageNotMapped ("Not mapped") and messageNoMapped ("No mapped")
        /// are different strings.
        /// </summary>
        public const string messageDispCatWarning = "Disp cat warning";
        public const string ValueInsteadOfNA = "Value instead of NA";
        public const string messageNotMapped = "Not mapped";
        public const string messageClientId = "Client id";
        public const string messageDispCatRestricted = "Disp cat restricted";
        public const string messageNoMapped = "No mapped";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class LegNoValue
    {
        /// <summary>
        /// Another static ToString reached only as LegNoValue.ToString(); it returns "Leg no
        /// value".
        /// </summary>
        public static string ToString() => "Leg no value";
    }

    /// <summary>
    /// Texts and keys of AdminOTPSendVM, MobileRegistrationVM, OTPVerificationVM.
    /// </summary>
    public static class Localize
    {
        /// <summary>
        /// Keys ending in Prop or PropertyName are spelled like property names. Where one is passed
        /// in a property-change notice, WPF matches it only to a property of exactly that name,
        /// case included.
        /// </summary>
        public const string ConfirmMobileNumberProp = "ConfirmMobileNumber";
        public const string EmailIDProp = "EmailID";
        public const string BypassProp = "Bypass";
        /// <summary>
        /// The value "ReplyTextBox" differs from the field name; any comparison sees the value, not
        /// the name.
        /// </summary>
        public const string ReplyReceivedPropertyName = "ReplyTextBox";
        public const string EnterMobileNoAndEmailIdAndTraderId = "Enter mobile no and email id and trader id";
        public const string EnterMobileNoAndTraderId = "Enter mobile no and trader id";
        public const string EnterPriAndConfirMobileNoAndTraderId = "Enter pri and confir mobile no and trader id";
        public const string EnterConfirMobileNoAndTraderId = "Enter confir mobile no and trader id";
        public const string EnterAllCriteria = "Enter all criteria";
        public const string EnterTraderIdAndMobileNo = "Enter trader id and mobile no";
        public const string EnterTraderIdAndConfirMobileNo = "Enter trader id and confir mobile no";
        public const string EnterTraderIdAndEmailId = "Enter trader id and email id";
        public const string EnterMobileNoAndConfirmMobileNo = "Enter mobile no and confirm mobile no";
        public const string EnterMobileNoAndEmailId = "Enter mobile no and email id";
        public const string EnterConfirMobileNoAndEmailId = "Enter confir mobile no and email id";
        public const string EnterTraderId = "Enter trader id";
        public const string EnterMobileNo = "Enter mobile no";
        public const string EnterConfirMobileNo = "Enter confir mobile no";
        public const string EnterEmailId = "Enter email id";
        public const string EnterValidMobileNumber = "Enter valid mobile number";
        public const string EnterValidConfirmMobileNumber = "Enter valid confirm mobile number";
        public const string MobileNumberAndConfirmMobileNumberMisMatch = "Mobile number and confirm mobile number mis match";
        public const string EnterValidEmailId = "Enter valid email id";
        /// <summary>
        /// isSubmitEnable, isGetEnable and isVerifyEnable hold their own names in lower camel case.
        /// </summary>
        public const string isSubmitEnable = "isSubmitEnable";
        public const string isGetEnable = "isGetEnable";
        /// <summary>
        /// The value "TraderIdSearch" uses "Id", not the "ID" of the field name, so an ordinal
        /// match needs that spelling.
        /// </summary>
        public const string TraderIDSearch = "TraderIdSearch";
        public const string MobileNumberProp = "MobileNumber";
        public const string ConformationMessage = "Conformation";
        public const string EnterPriAndConfirmMobileNo = "Enter pri and confirm mobile no";
        public const string EnterPriMobileNoAndEmailId = "Enter pri mobile no and email id";
        public const string EnterConformationMobileNoAndEmailId = "Enter conformation mobile no and email id";
        public const string EnterConformationMobileNo = "Enter conformation mobile no";
        public const string EnterValidConformationMobileNo = "Enter valid conformation mobile no";
        public const string RegistrationRequestType = "RegistrationRequestType";
        public const string PriMobileNoProp = "PriMobileNo";
        public const string ConformationMobileNoProp = "ConformationMobileNo";
        /// <summary>
        /// The value "EmailId" differs from EmailIDProp's "EmailID" only in case. The two are
        /// distinct under ordinal comparison and equal under a case-insensitive one.
        /// </summary>
        public const string RegistrationEmailIdProp = "EmailId";
        public const string EnteredOTPPropertyName = "EnterOTP";
        /// <summary>
        /// One placeholder: String.Format(OTPSentToMobileNo, "12345") gives "OTP sent to mobile no
        /// 12345". Extra arguments are ignored, while passing none throws FormatException.
        /// </summary>
        public const string OTPSentToMobileNo = "OTP sent to mobile no {0}";
        public const string EnterOTPHere = "Enter OTP here";
        public const string EnterValidOTP = "Enter valid OTP";
        public const string ReSendOTP = "Re send OTP";
        public const string isVerifyEnable = "isVerifyEnable";
        /// <summary>
        /// The value "isResendEnable" has a lower-case s in Resend, unlike the field name, so only
        /// that spelling matches.
        /// </summary>
        public const string isReSendEnable = "isResendEnable";
        public const string ReplyOTPBoxPropertyName = "ReplyOTPBox";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class LogHelpers
    {
        /// <summary>
        /// Holds the words "Log file path", not a file system path.
        /// </summary>
        public const string LogFilePath = "Log file path";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class LogLevelType
    {
        /// <summary>
        /// An int with the value 1, so it is compared as a number, not as text.
        /// </summary>
        public const int FILELOG_EVENTLOG = 1;
    }

    /// <summary>
    /// Texts and keys of _.
    /// </summary>
    public static class LogMessages
    {
        public const string BOW_OTP_NOT_VALIDTED_CONTENT = "BOW OTP NOT vali dt ed content";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class MainConstants
    {
        public static class MasterReplaced
        {
            /// <summary>
            /// MasterSegment, TwoDigitFormat and Segment_Index hold their own names; the other
            /// values are format patterns or fixed text.
            /// </summary>
            public const string MasterSegment = "MasterSegment";
            /// <summary>
            /// The placeholder has no format specifier, so the argument is printed with its default
            /// ToString: String.Format(Format4f, 1.5) gives "Format 4f 1.5".
            /// </summary>
            public const string Format4f = "Format 4f {0}";
            public const string EmptyValue = "Empty value";
            public const string TwoDigitFormat = "TwoDigitFormat";
            /// <summary>
            /// Prints 24-hour hours, minutes and seconds joined by the culture's time separator. A
            /// DateTime at quarter past two in the afternoon gives "14:15:00" in a culture that
            /// uses ":".
            /// </summary>
            public const string TimeFormat = "{0:HH:mm:ss}";
            /// <summary>
            /// Rounds to two decimals and pads with zeros: 3.456 gives "3.46" and 5 gives "5.00".
            /// The decimal mark follows the current culture.
            /// </summary>
            public const string Format2f = "{0:0.00}";
            public const string Segment_Index = "Segment_Index";
            public const string Dash = "-";
        }
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class MarketSpecificConst
    {
        /// <summary>
        /// Short display words: "Limit", "Rnt pnd" and "Market".
        /// </summary>
        public const string messageMsgLimit = "Limit";
        public const string messageRntPnd = "Rnt pnd";
        public const string messageMsgMarket = "Market";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class MasterResource
    {
        /// <summary>
        /// Returns "Get app name", a different text from StringConstants.APPNAME ("App name").
        /// </summary>
        public static string getAppName() => "Get app name";
    }

    /// <summary>
    /// Texts and keys of InstitutionInstructionListAcknowledgeViewModel, MainWindowVM, StopLossOrderViewModel and others.
    /// </summary>
    public static class Message
    {
        /// <summary>
        /// This class mixes const texts with parameterless methods, so callers write Message.X for
        /// the first kind and Message.X() for the second.
        /// </summary>
        public const string MW_SPLIT_PLACEORDER_ERROR = "MW split place order error";
        public const string MW_BOW_LOGINERROR = "MW BOW login error";
        public const string MW_ORD_CONFIRM_MSG = "MW ORD confirm";
        public const string MW_ORSTMOD_VALIDATION = "MW or st mod validation";
        public const string FFModKarnadhKaliLeft = "FF mod karnadh kali left";
        public const string Selectittoaccept = "Selectittoaccept";
        public const string Individualinstsaccepted = "Individual in sts accepted";
        public const string Individualinstsrejected = "Individual in sts rejected";
        public const string Selectittoreject = "Selectittoreject";
        public const string ReplyMessage = "Reply";
        public const string Notemptyreason = "Notemptyreason";
        public const string RejectionReason = "RejectionReason";
        public const string chknotcontains = "Chk not contains";
        public const string Notprocessed = "Not processed";
        public const string Orderfilledalready = "Order filled already";
        public const string Rejectallselectedinstructions = "Reject all selected instructions";
        public const string Soundalertondisabled = "Soundalert on disabled";
        public const string Soundalertondenabled = "Soundalert on d enabled";
        public const string PlcSelProToSav = "Plc sel pro to sav";
        public const string profilenameexists = "Profilename exists";
        public const string dataNotSav = "Data not sav";
        public const string Datasaved = "Data saved";
        public const string DataSavedSuccessfully = "Data saved successfully";
        public const string Instructionalreadyrejected = "Instruction already rejected";
        public const string InstructionStatus = "InstructionStatus";
        /// <summary>
        /// These five are methods rather than consts, so each call returns the literal afresh and
        /// callers need the parentheses.
        /// </summary>
        public static string BowAdminLoginMessage() => "Bow admin login";
        public static string BowAdminLoginTitle() => "Bow admin login title";
        public static string Admin() => "Admin";
        public static string Passwordpolicy() => "Password policy";
        public static string Passwordpolicybow() => "Password policy bow";
        public const string FILE_USED = "File used";
        public const string ERROR_MSGBOX_TITLE = "Error box title";
    }

    /// <summary>
    /// Texts and keys of MessageBoxExButtons, MessageBoxEx.
    /// </summary>
    public static class MessageBoxExResults
    {
        /// <summary>
        /// Button results as text in this exact case; an ordinal comparison of "yes" with Yes
        /// fails.
        /// </summary>
        public const string Yes = "Yes";
        public const string No = "No";
        public const string OK = "OK";
        public const string Cancel = "Cancel";
    }

    /// <summary>
    /// Texts and keys of Validations.
    /// </summary>
    public static class MessageResource
    {
        // Validations
        public static string getRateParentMoreThanThreeDecimal() => "Get rate parent more than three decimal";
        /// <summary>
        /// getQtyCategory, getParentQty, getTransQty and getQty15Digits return their own names; the
        /// other methods return their names rewritten as spaced words.
        /// </summary>
        public static string getQtyCategory() => "getQtyCategory";
        public static string getQty8Digits() => "Get qty8 digits";
        public static string getRateParentOutOfBoundMore7LGreater() => "Get rate parent out of bound more7 L greater";
        public static string getRateParentOutOfBound6LGreater() => "Get rate parent out of bound 6 L greater";
        public static string getRateParentError() => "Get rate parent error";
        public static string getRateParentOutOfBoundMoreThan7L() => "Get rate parent out of bound more than7 L";
        public static string getRateParentOutOfBoundMoreThan6L() => "Get rate parent out of bound more than6 L";
        public static string getMoreLessLowerAndUpperPriceParent() => "Get more less lower and upper price parent";
        public static string getMoreLessLowerAndUpperPriceParent1() => "Get more less lower and upper price parent 1";
        public static string getMoreLessLowerAndUpperPriceParent2() => "Get more less lower and upper price parent 2";
        public static string getRateParentMoreLowerPrice() => "Get rate parent more lower price";
        /// <summary>
        /// Returns the same text as getRateParentMoreLowerPrice, so a caller cannot tell the two
        /// apart by their result.
        /// </summary>
        public static string getRateParentMoreLowerPriceMsg() => "Get rate parent more lower price";
        public static string getDPRangeNotLoadedSubScripIdEnd() => "Get DP range not loaded sub scrip id end";
        public static string getDPRangeNotLoadedSubScripId() => "Get DP range not loaded sub scrip id";
        public static string getDPRangeNotLoadedSubScripIdEnd1() => "Get DP range not loaded sub scrip id end1";
        public static string getQtyMultipleOfMarketLot() => "Get qty multiple of market lot";
        public static string getQtyNotFound() => "Get qty not found";
        public static string getQtyInvalid() => "Get qty invalid";
        public static string getParentQty() => "getParentQty";
        public static string getTransQty() => "getTransQty";
        public static string getParentValidIntQty() => "Get parent valid int qty";
        public static string getTransValidIntQty() => "Get trans valid int qty";
        public static string getParentQtyError() => "Get parent qty error";
        public static string getTransQtyError() => "Get trans qty error";
        /// <summary>
        /// Separate texts exist for the 15-, 9- and 8-digit quantity cases. The digit counts appear
        /// only in the text; no limit is checked here.
        /// </summary>
        public static string getQtyExceed15Digits() => "Get qty exceed 15 digits";
        public static string getTransQtyExceed15Digits() => "Get trans qty exceed 15 digits";
        public static string getParentOnlyNumericQty() => "Get parent only numeric qty";
        public static string getQty15Digits() => "getQty15Digits";
        public static string getTransQty15Digits() => "Get trans qty15 digits";
        public static string getMulOfMarketLot() => "Get mul of market lot";
        public static string getMulOfMarketLotEnd() => "Get mul of market lot end";
        public static string getParentMulOfMarketLot() => "Get parent mul of market lot";
        public static string gettransMulOfMarketLot() => "Get trans mul of market lot";
        /// <summary>
        /// getParentMulOfMarketLotMsg and gettransMulOfMarketLotMsg repeat the texts of the methods
        /// of the same name without Msg.
        /// </summary>
        public static string getParentMulOfMarketLotMsg() => "Get parent mul of market lot";
        public static string gettransMulOfMarketLotMsg() => "Get trans mul of market lot";
        public static string getParentQtyInvalid() => "Get parent qty invalid";
        public static string getTransQtyInvalid() => "Get trans qty invalid";
        public static string getQty() => "Get qty";
        public static string getQtyValidInterger() => "Get qty valid interger";
        public static string getQtyError() => "Get qty error";
        public static string getQtyExceed9Digits() => "Get qty exceed 9 digits";
        public static string getQtyOddLotChk() => "Get qty odd lot chk";
        public static string getQtyAuctionErr() => "Get qty auction err";
        public static string getRevQty() => "Get rev qty";
        public static string getRevQtyInt() => "Get rev qty int";
        public static string getRevQtyError() => "Get rev qty error";
        public static string getRevQtyExceed9Digits() => "Get rev qty exceed 9 digits";
        public static string getRevQty8Digits() => "Get rev qty8 digits";
        public static string getRevQtyGreater() => "Get rev qty greater";
        public static string getRevQtyLess() => "Get rev qty less";
        public static string getRevQtyMultipleOfMarketLot() => "Get rev qty multiple of market lot";
        public static string getRevQtyInvalid() => "Get rev qty invalid";
        public static string getRevQtyNotEqual() => "Get rev qty not equal";
        public static string getQtyAddCategory() => "Get qty add category";
        public static string getRate() => "Get rate";
        public static string getRateValidInterger() => "Get rate valid interger";
        public static string getRatedecimalAllowed() => "Get rate decimal allowed";
        public static string getRatedecimalMultiple() => "Get rate decimal multiple";
        public static string getRateDuplicatesPlus() => "Get rate duplicates plus";
        public static string getRateDuplicatesMinus() => "Get rate duplicates minus";
        public static string getRateMoreThanOneMinus() => "Get rate more than one minus";
        public static string getRateMoreThanThreeDecimal() => "Get rate more than three decimal";
        /// <summary>
        /// The 7 L and 6 L bound texts exist in parallel for the plain rate and the parent rate,
        /// each pair with its own wording.
        /// </summary>
        public static string getRateOutOfBoundMore7LGreater() => "Get rate out of bound more7 L greater";
        public static string getRateOutOfBound6LGreater() => "Get rate out of bound 6 L greater";
        public static string getRateError() => "Get rate error";
        public static string getRateOutOfBoundMoreThan7L() => "Get rate out of bound more than7 L";
        public static string getRateOutOfBoundMoreThan6L() => "Get rate out of bound more than6 L";
        public static string getRateTicksizeErr() => "Get rate ticksize err";
        /// <summary>
        /// getInValidISIN and getisin return different texts; getisin gives "Get isin".
        /// </summary>
        public static string getInValidISIN() => "Get in valid ISIN";
        public static string getisin() => "Get isin";
        public static string getRateParent() => "Get rate parent";
        public static string getRateParentValidInterger() => "Get rate parent valid interger";
        public static string getRateParentdecimalAllowed() => "Get rate parent decimal allowed";
        public static string getRateParentdecimalMultiple() => "Get rate parent decimal multiple";
        public static string getRateParentDuplicatesPlus() => "Get rate parent duplicates plus";
        public static string getRateParentDuplicatesMinus() => "Get rate parent duplicates minus";
        public static string getRateParentMoreThanOneMinus() => "Get rate parent more than one minus";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class Solace
    {
        /// <summary>
        /// enmSegment has a single member, so CDS (0) is also its default value. Casting any other
        /// int to it gives an unnamed value, not an error.
        /// </summary>
        public enum enmSegment
        {
            CDS
        }
    }

    /// <summary>
    /// Texts and keys of AllTradersViewModel, AuctionOfferEntryVM, Validations and others.
    /// </summary>
    public static class StringConstants
    {
        /// <summary>
        /// PIPE and SPACE are char, not string, so they suit String.Split(char) and char
        /// comparisons; their values are the characters '|' and ' ' themselves.
        /// </summary>
        public const char PIPE = '|';
        public const char SPACE = ' ';
        public const string OWN = "OWN";
        public const string NOT_REGISTERED = "NOT registered";
        /// <summary>
        /// This class mixes display text such as "CMF pending" with key-style values such as
        /// BuyPrice that hold their own name; only the value shows which kind a field is.
        /// </summary>
        public const string CMF_PENDING = "CMF pending";
        public const string PENDING_AUTHORIZATION = "Pending authorization";
        public const string DefaultValue = "Default value";
        public const string BuyPrice = "BuyPrice";
        public const string LTPDepth = "LTPDepth";
        public const string BestFiveStyle = "BestFiveStyle";
        public const string DefaultFiller = "DefaultFiller";
        public const string DelvTypeBlank = "DelvTypeBlank";
        public const string AuctionOrderName = "AuctionOrderName";
        /// <summary>
        /// Holds "Are you sure" without a question mark.
        /// </summary>
        public const string AreYouSureMsg = "Are you sure";
        public const string APPNAME = "App name";
        public const string ValidationMessage = "Validation";
        public const string AuctionOfferWindow = "AuctionOfferWindow";
        public const string AuctionOrderModelName = "Auction order model name";
        public const string SelectedScripCodeNull = "Selected scrip code null";
        public const string IncrementPrice = "IncrementPrice";
        public const string DecrementPrice = "DecrementPrice";
        public const string Institution_AllTraders = "Institution_AllTraders";
        public const string ProfileName = "ProfileName";
        public const string PrfleDefaultNm = "PrfleDefaultNm";
        public const string PrfleMsgDef = "Prfle def";
        public const string MessageCaption = "Message caption";
        public const string PrfleMsgDup = "Prfle dup";
        public const string PrfleProfileCaption = "Prfle profile";
        public const string GridlinesVisibility = "GridlinesVisibility";
        public const string PrfleMsgNoDef = "Prfle no def";
        public const string FltColBrackEnd = "Flt col brack end";
        public const string FltColBrackStt = "Flt col brack stt";
        /// <summary>
        /// Separator and Separator1 are quote-and-bracket pieces. string.Join(Separator, new[] {
        /// "a", "b" }) gives "a','b", and appending Separator1 gives "a','b')".
        /// </summary>
        public const string Separator = "','";
        public const string Separator1 = "')";
        public const string PrfleMessage = "Prfle";
        public const string CommonFileLocation = "CommonFileLocation";
        public const string ExportExcelFileExtn = "Export excel file extn";
        public const string ExportExcelFileExtnFilter = "Export excel file extn filter";
        public const string ExportTraderInfo = "Export trader info";
        public const string ClolumnSeparator = "ClolumnSeparator";
        public const string ExportSaveMessage = "Export save";
        public const string FileIoError = "File io error";
        public const string FixedOrEquity = "FixedOrEquity";
        public const string DebtOrCurrency = "DebtOrCurrency";
        public const string FixedIncome = "FixedIncome";
        public const string PaymentFixed = "PaymentFixed";
        public const string NinetyNine = "NinetyNine";
        public const string ZALVITRONeat = "ZALVITRONeat";
    }

    /// <summary>
    /// Constants of Validations.
    /// </summary>
    public static class w
    {
        // Validations
        public static string 싊슩() => "싊슩";
        /// <summary>
        /// Every method in this class takes no argument and returns a fixed literal; all of them
        /// but one return text identical to the method's own name.
        /// </summary>
        public static string 싊쌈() => "싊쌈";
        public static string 심슥() => "심슥";
        public static string 싊슧() => "싊슧";
        public static string 싊싐() => "싊싐";
        public static string 심싟() => "심싟";
        public static string 심신() => "심신";
        public static string 슻싧() => "슻싧";
        public static string 슻슻() => "슻슻";
        public static string 심쌋() => "심쌋";
        public static string 심쌢() => "심쌢";
        public static string 싂싼() => "싂싼";
        public static string 슻싉() => "슻싉";
        public static string 심싧() => "심싧";
        public static string 싊슸() => "싊슸";
        public static string 심슻() => "심슻";
        public static string 슻싡() => "슻싡";
        public static string 심싉() => "심싉";
        public static string 심싡() => "심싡";
        public static string 심싁() => "심싁";
        public static string 슻싁() => "슻싁";
        public static string 싧싺() => "싧싺";
        public static string 싊스() => "싊스";
        public static string 심싎() => "심싎";
        public static string 쌋슽() => "쌋슽";
        public static string 싎쌢() => "싎쌢";
        public static string 싊쌟() => "싊쌟";
        /// <summary>
        /// Returns a regular-expression pattern that matches text made only of ASCII letters,
        /// digits and spaces, anchored at both ends. The * lets the empty string match too, so "AB
        /// 12" and "" pass while "AB-12" fails.
        /// </summary>
        public static string 싊싼() => "^[a-zA-Z0-9 ]*$";
        public static string 싊싌() => "싊싌";
        public static string 쌢싔() => "쌢싔";
        public static string 쌢쌕() => "쌢쌕";
        public static string 싊싫() => "싊싫";
        public static string 싊십() => "싊십";
        public static string 싊싹() => "싊싹";
        public static string 싊쌑() => "싊쌑";
        public static string 쌢쌑() => "쌢쌑";
        public static string 싊슰() => "싊슰";
        public static string 싊싑() => "싊싑";
        public static string 슺싩() => "슺싩";
        public static string 싊싓() => "싊싓";
        /// <summary>
        /// Returns a one-character string, its own name.
        /// </summary>
        public static string 슱() => "슱";
        public static string 싊싒() => "싊싒";
        public static string 슶쌞() => "슶쌞";
        public static string 쌢쌣() => "쌢쌣";
        public static string 싎싊() => "싎싊";
        public static string 싊싢() => "싊싢";
        public static string 싎슱() => "싎슱";
        public static string 싊쌖() => "싊쌖";
        public static string 싊쌓() => "싊쌓";
        public static string 싊습() => "싊습";
        public static string 싎싧() => "싎싧";
        public static string 싰싍() => "싰싍";
        public static string 싊싾() => "싊싾";
        public static string 싊슲() => "싊슲";
        public static string 싊쌙() => "싊쌙";
        public static string 쌢싲() => "쌢싲";
        public static string 싊쌣() => "싊쌣";
        public static string 싊싣() => "싊싣";
        public static string 싰쌗() => "싰쌗";
        public static string 싊싚() => "싊싚";
        public static string 싊쌠() => "싊쌠";
        public static string 싊싖() => "싊싖";
        public static string 싊쌅() => "싊쌅";
        public static string 싊싀() => "싊싀";
        public static string 싊싛() => "싊싛";
        public static string 싊쌀() => "싊쌀";
        public static string 싊슽() => "싊슽";
        public static string 싊쌘() => "싊쌘";
        public static string 슻시() => "슻시";
        public static string 슻슱() => "슻슱";
        /// <summary>
        /// As with the others, value and name are the same text, but they are separate: renaming
        /// the method leaves the returned value unchanged.
        /// </summary>
        public static string 싊쌔() => "싊쌔";
    }

    /// <summary>
    /// Constants of CustomDataGrid.
    /// </summary>
    public static class WPF_CommonDLL
    {
        /// <summary>
        /// lang is nested, so callers write WPF_CommonDLL.lang.loading_error_title.
        /// </summary>
        public static class lang
        {
            /// <summary>
            /// Holds the words "Loading error title".
            /// </summary>
            public const string loading_error_title = "Loading error title";
        }
    }
}

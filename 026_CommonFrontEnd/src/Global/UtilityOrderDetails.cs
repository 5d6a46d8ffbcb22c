namespace CommonFrontEnd.Global
{
    /// <summary>
    /// The order entry state that the order screens share: which order entry window is current,
    /// the scrip last selected, the client type, short client id and participant code last used in
    /// each segment, the quantity and value limits of the order settings, and the odd-lot order
    /// picked from the grab window. The iceberg settings (GetInstance) are kept by UtilityHelper.
    /// </summary>
    internal class UtilityOrderDetails : 슥.UtilityHelper
    {
        private static UtilityOrderDetails instance;

        public static UtilityOrderDetails GETInstance
        {
            get
            {
                if (instance == null)
                    instance = new UtilityOrderDetails();
                return instance;
            }
        }

        /// <summary>Set once a net position check has been applied to the order being placed.</summary>
        public static bool IsNetPositionValidationApplied { get; set; }
        public static bool IsFromBatch { get; set; }
        public static bool IsCloneFromBatch { get; set; }

        // The odd-lot bid or offer picked in the grab window, handed to the odd-lot order entry.
        public static string OddlotScripCode { get; set; }
        public static string OrderId { get; set; }
        public static string TotalQtyOddLot { get; set; }
        public static string RateOddLot { get; set; }

        public string DefaultOrderEntry { get; set; } = string.Empty;
        public string CurrentOrderEntry { get; set; } = string.Empty;
        public string DefaultFocusOESettings { get; set; }
        public string SelectedTouchlineData { get; set; }
        public string MktProtection { get; set; }
        public string NullString { get; set; } = string.Empty;
        /// <summary>The time (ms) allowed between the digits of a typed scrip code.</summary>
        public double ScripSearchTimeInterval { get; set; } = 300;
        public long MAXQTYLIMIT => Common.Validations.MAXQTYLIMIT;
        public int OrderSliceCount { get; set; }
        public int SquareOffqty { get; set; }
        public bool OddLotBestFiveQuery { get; set; }

        public long GlobalScripSelectedCode { get; set; }
        public long GlobalScripSelectedCodeDerv { get; set; }

        /// <summary>The client check: 'N' not registered, 'A' allowed, 'W' pending authorization.</summary>
        public char clientIdAllowed { get; set; }
        public string IsactiveClientStatusCode { get; set; }
        public string SelectedClientType { get; set; }
        public string SelectedRententionType { get; set; }
        public string SelectedKeystroketoSubmitOrder { get; set; }

        // Client type (CLIENT, INST, OWN) last used per segment.
        public string EQClientType { get; set; }
        public string DERClientType { get; set; }
        public string CURClientType { get; set; }
        public string COMClientType { get; set; }
        public string DEBTClientType { get; set; }
        public string EgrClientType { get; set; }
        public string NseClientType { get; set; }

        // Short client id and participant (CP) code last used per segment.
        public string ShortClientID { get; set; }
        public string IsShortClientIDChecked { get; set; }
        public string EqtShortClientID { get; set; }
        public string DervShortClientID { get; set; }
        public string CurrShortClientID { get; set; }
        public string ComShortClientID { get; set; }
        public string DebtShortClientID { get; set; }
        public string EgrShortClientID { get; set; }
        public string NseShortClientID { get; set; }
        public string IsEqtShortClientIDChecked { get; set; }
        public string IsDervShortClientIDChecked { get; set; }
        public string IsCurrShortClientIDChecked { get; set; }
        public string IsCommShortClientIDChecked { get; set; }
        public string IsDebtShortClientIDChecked { get; set; }
        public string IsEgrShortClientIDChecked { get; set; }
        public string IsNseShortClientIDChecked { get; set; }
        public string EqtCpcode { get; set; }
        public string DerCpcode { get; set; }
        public string CurCpcode { get; set; }
        public string ComCpcode { get; set; }
        public string DebtCpcode { get; set; }
        public string EgrCpcode { get; set; }
        public string NseCpcode { get; set; }

        // Order limits of the order settings (empty: no limit).
        public string EQTYMinQty { get; set; }
        public string EQTYMaxQty { get; set; }
        public string EQTYMaxOrderValue { get; set; }
        public string DERVMinQty { get; set; }
        public string DERVMaxQty { get; set; }
        public string DERVMaxOrderValue { get; set; }
        public string CURRMinQty { get; set; }
        public string CURRMaxQty { get; set; }
        public string CURRMaxOrderValue { get; set; }
        public string COMMMinQty { get; set; }
        public string COMMMaxQty { get; set; }
        public string COMMMaxOrderValue { get; set; }
        public string OtherMinQty { get; set; }
        public string OtherMaxQty { get; set; }
        public string OtherMaxOrderValue { get; set; }

        // The fast order entry's defaults.
        public string DefaultQtyEQ { get; set; }
        public string DefaultQtyDER { get; set; }
        public string DefaultQtyCurr { get; set; }
        public string DefaultQtyComm { get; set; }
        public string DefaultQtyNSE { get; set; }
        public string FastZALVITROClientId { get; set; }
        public string FastNSEClientId { get; set; }
        public string FastCPCode1 { get; set; }

        // The 5 lakh check box state of each screen.
        public bool Default5LChecked { get; set; }
        public bool Default5LChecked_FOE { get; set; }
        public bool Default5LChecked_PendingWindow { get; set; }
        public bool Default5LChecked_marketpicture { get; set; }
    }
}

/*
 * Holds the current trader's entitlement state in static fields: order-type allow flags,
 * member-level scrip and group block/allow lists, admin-level flags, and the Branch and
 * OrderRights strings. Every field starts false or empty. TraderEntitlement_ClearGlobalFlags
 * returns most of them to those defaults, so callers can reset before loading a new entitlement
 * set. The lazily created instance carries no state of its own, and every value is read and
 * written through the static members.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Global
{
    public class UtilityTradeEntitlementParameters
    {

        /// <summary>
        /// Created on the first GetInstance access and reused afterwards.
        /// </summary>
        private static UtilityTradeEntitlementParameters instance = null;

        #region enable order type
        public static bool FourLAllow = false;
        public static bool SixLAllow = false;
        public static bool AuctionAllow = false;
        public static bool BlockDealAllow = false;
        public static bool ODDlotAllow = false;
        public static bool InstTradingAllow = false;
        /// <summary>
        /// TraderEntitlement_ClearGlobalFlags leaves these two flags unchanged, so they keep their
        /// last value across resets.
        /// </summary>
        public static bool IsClientMasterExpired = false;
        public static bool IsTraderPresentInClientMaster = false;
        #endregion

        #region Member Level Block/Allow/WhiteList/BlackList Flages
        /// <summary>
        /// These lists are cleared in place rather than replaced, so any code holding a reference
        /// to one sees it become empty after a reset.
        /// </summary>
        public static List<string> membertraderBlockScripList = new List<string>();
        public static List<string> membertraderAllowedScripList = new List<string>();
        public static List<string> membertraderGroupBlocked = new List<string>();
        #endregion

        #region Admin Level Block/Allow/WhiteList/BlackList Flages
        public static bool admin_GSMLevel0 = false;
        public static bool admin_GSMLevel1 = false;
        public static bool admin_GSMLevel2 = false;
        public static bool admin_GSMLevel3 = false;
        public static bool admin_GSMLevel4 = false;
        public static bool admin_GSMLevel5 = false;
        public static bool admin_GSMLevel6 = false;
        public static bool admin_ASM_LTLevel1 = false;
        public static bool admin_ASM_LTLevel2 = false;
        public static bool admin_ASM_LTLevel3 = false;
        public static bool admin_ASM_LTLevel4 = false;
        public static bool admin_SMSLevel1 = false;
        public static bool admin_IRPLevel0 = false;
        public static bool admin_IRPLevel1 = false;
        public static bool admin_IRPLevel2 = false;
        public static bool admin_ASM_STLevel1 = false;
        public static bool admin_ASM_STLevel2 = false;
        #endregion

        public static string Branch = string.Empty;
        public static string OrderRights = string.Empty;

        /// <summary>
        /// Returns the single shared object and constructs it only while the field is still null.
        /// Every field is static, so the object adds no data beyond the static members.
        /// </summary>
        public static UtilityTradeEntitlementParameters GetInstance
        {
            get
            {
                if (instance == null)
                {
                    instance = new UtilityTradeEntitlementParameters();
                }
                return instance;
            }
        }

        /// <summary>
        /// Resets the order-type flags, member lists, admin flags, Branch and OrderRights to their
        /// declared initial values. Because the fields are static, the reset affects every reader
        /// at once.
        /// </summary>
        public static void TraderEntitlement_ClearGlobalFlags()
        {
            #region enable order type
            FourLAllow = false;
            SixLAllow = false;
            AuctionAllow = false;
            BlockDealAllow = false;
            ODDlotAllow = false;
            InstTradingAllow = false;
            #endregion

            #region Member Level Block/Allow/WhiteList/BlackList Flages
            membertraderBlockScripList.Clear();
            membertraderAllowedScripList.Clear();
            membertraderGroupBlocked.Clear();
            #endregion

            #region Admin Level Block/Allow/WhiteList/BlackList Flages
            admin_GSMLevel0 = false;
            admin_GSMLevel1 = false;
            admin_GSMLevel2 = false;
            admin_GSMLevel3 = false;
            admin_GSMLevel4 = false;
            admin_GSMLevel5 = false;
            admin_GSMLevel6 = false;
            admin_ASM_LTLevel1 = false;
            admin_ASM_LTLevel2 = false;
            admin_ASM_LTLevel3 = false;
            admin_ASM_LTLevel4 = false;
            admin_SMSLevel1 = false;
            admin_IRPLevel0 = false;
            admin_IRPLevel1 = false;
            admin_IRPLevel2 = false;
            admin_ASM_STLevel1 = false;
            admin_ASM_STLevel2 = false;
            #endregion

            // Branch and OrderRights go back to empty strings, matching their declared defaults.
            Branch = string.Empty;
            OrderRights = string.Empty;
        }
    }
}

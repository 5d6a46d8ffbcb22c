/*
 * Holds workspace settings as static properties: one boolean and one string for each of the
 * prefixes Eq, Der, Curr, Comm, Debt, Egr and Nse. Each string starts empty rather than null.
 */
namespace CommonFrontEnd.Global
{
    public class WorkspaceOE
    {
        public static bool EqChkWokspace { get; set; }
        public static bool DerChkWokspace { get; set; }
        public static bool CurrChkWokspace { get; set; }
        public static bool CommChkWokspace { get; set; }
        public static bool DebtChkWokspace { get; set; }
        public static bool EgrChkWokspace { get; set; }
        public static string EqShortClientWrkSpace { get; set; } = string.Empty;

        /// <summary>
        /// The Nse boolean follows the same pattern as the others and pairs with
        /// NseShortClientWrkSpace below.
        /// </summary>
        public static bool NseChkWokspace { get; set; }
        public static string DerShortClientWrkSpace { get; set; } = string.Empty;
        public static string CurrShortClientWrkSpace { get; set; } = string.Empty;
        public static string CommShortClientWrkSpace { get; set; } = string.Empty;
        public static string DebtShortClientWrkSpace { get; set; } = string.Empty;
        public static string EgrShortClientWrkSpace { get; set; } = string.Empty;
        public static string NseShortClientWrkSpace { get; set; } = string.Empty;
    }
}

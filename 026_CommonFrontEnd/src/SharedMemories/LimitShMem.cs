/*
 * Defines mutable holders for trading limits. A Limits record carries gross, net and value totals
 * and can nest group limits by string key and net-quantity limits by long key in concurrent maps.
 * The static Limit class keeps an array of these records plus name lists and integer codes.
 * SpreadLegInfo holds one leg's scrip and prices. Every field is public and written directly, with
 * no validation in these classes.
 */
using System.Collections.Concurrent;

namespace CommonFrontEnd.SharedMemories
{
    public class NetQtyLimit
    {
        public NetQtyLimit()
        {
            BuyLimit = 0;
            AvailBuyLimit = 0;

            SellLimit = 0;
            AvailSellLimit = 0;
        }

        public long BuyLimit;
        public long AvailBuyLimit;

        public long SellLimit;
        public long AvailSellLimit;
    };

    public class GroupLimit
    {
        public GroupLimit()
        {
            // Both limits start at -1 rather than 0 as in NetQtyLimit, while the available amounts
            // are doubles starting at 0.0.
            BuyLimit = -1;
            AvailBuyLimit = 0.0;

            SellLimit = -1;
            AvailSellLimit = 0.0;
        }

        public long BuyLimit;
        public double AvailBuyLimit;
        public long SellLimit;
        public double AvailSellLimit;
    };
    public class Limits
    {

        public Limits()
        {
            GrossBuyLimit = 0;
            GrossSellLimit = 0;

            AvailGrossBuyLimit = 0.0;
            AvailGrossSellLimit = 0.0;

            NetValue = 0;
            CurrNetValue = 0.0;
            BuyValue = 0.0;
            SellValue = 0.0;

            UnrestGrpLimit = false;
            UnrestNetQtyLimit = false;
        }

        public long GrossBuyLimit;
        public double AvailGrossBuyLimit;
        public long GrossSellLimit;
        public double AvailGrossSellLimit;
        public long NetValue;
        public double CurrNetValue;
        public double BuyValue;
        public double SellValue;
        public bool UnrestGrpLimit;
        /// <summary>
        /// The constructor does not create this map, so it stays null until assigned; the same
        /// holds for g_NetQtyLimit.
        /// </summary>
        public ConcurrentDictionary<string, GroupLimit> g_GroupLimit;
        public bool UnrestNetQtyLimit;
        public ConcurrentDictionary<long, NetQtyLimit> g_NetQtyLimit;
    };

    public static class Limit
    {
        /// <summary>
        /// Null until some code assigns an array; its length isn't fixed here.
        /// </summary>
        public static Limits[] g_Limit;
        public enum ExchangeNum { ZALVITRO_EQT = 0, ZALVITRO_EDRV, ZALVITRO_CDRV, ZALVITRO_COMM, ZALVITRO_EGR };
        /// <summary>
        /// For the four names listed, the position matches the ExchangeNum value, so
        /// ExchangeList[1] is "ZALVITRO_EDRV".
        /// </summary>
        public static string[] ExchangeList = new string[] { nameof(ExchangeNum.ZALVITRO_EQT), nameof(ExchangeNum.ZALVITRO_EDRV), nameof(ExchangeNum.ZALVITRO_CDRV), nameof(ExchangeNum.ZALVITRO_COMM) };
        public static string[] GroupList = new string[] { "Outright", "Spread", "MultiLeg" };
        /// <summary>
        /// nameof yields each member's plain name, so each index matches its SpreadLeg value:
        /// SpreadLegList[2] is "LEG2".
        /// </summary>
        public static string[] SpreadLegList = new string[] { nameof(SpreadLeg.LEG0), nameof(SpreadLeg.LEG1), nameof(SpreadLeg.LEG2) };

        public enum SpreadLeg { LEG0, LEG1, LEG2 }

        /// <summary>
        /// The codes run 0, 1, then 3 to 9, and no field holds 2. They are mutable static fields,
        /// not constants, so they can't serve as switch case labels.
        /// </summary>
        public static int ORDDNLD = 0;
        public static int ORDAUD = 1;
        public static int TRDDNLD = 3;
        public static int TRDONLINE = 4;
        public static int CNVTLIMIT = 5;
        public static int IOCACTION = 6;
        public static int REJECTED = 7;
        public static int LIMITVIOLATE = 8;
        public static int ORDRETURN = 9;
    };

    public class SpreadLegInfo
    {
        public SpreadLegInfo()
        {
            ScripCodeLeg = 0;
            PrevPricePaisa = 0;
            CurrPricePaisa = 0;
            // String fields start as "None" rather than null, and prices are whole paisa held in
            // long.
            BuySellIndicator = "None";
            ScripIdLeg = "None";
        }

        public long ScripCodeLeg;
        public long PrevPricePaisa;
        public long CurrPricePaisa;
        public string BuySellIndicator;
        public string ScripIdLeg;
    }
}

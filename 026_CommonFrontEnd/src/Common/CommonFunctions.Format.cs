/*
 * Turns raw numbers into display text on two scales. Scaled rates are divided by 10^precision in
 * DisplayInDecimalFormat, and paise are divided by 100 in PaiseToRuppeConvertor. Most of the other
 * methods forward to one of these two and ignore any scrip or asset argument. Every format uses
 * the invariant culture, so the decimal separator is "." on any machine. Separate helpers apply
 * Indian digit grouping, shorten to K, L or Cr, and write quantities in words.
 */
using System;
using System.Globalization;
using System.Linq;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Price and quantity texts. Broadcast and order rates are whole numbers scaled by the scrip's
    /// precision (rate / 10^precision rupees); instruction prices and values are in paise.
    /// </summary>
    public static partial class CommonFunctions
    {
        public const string EXCEL_DELIMITER = ",";
        /// <summary>
        /// The smallest int, so it cannot clash with any ordinary positive quantity or rate.
        /// </summary>
        public const int NOVALUE_INT = int.MinValue;

        public static string ZERO() { return "0"; }

        public static string DOT() { return "."; }

        /// <summary>
        /// A scaled rate as text with the given number of decimals; zero stays "0".
        /// </summary>
        public static string DisplayInDecimalFormat(double rate, int precision)
        {
            // A zero rate returns "0" with no decimals, unlike a nonzero rate such as 5 at
            // precision 2, which gives "0.05".
            if (rate == 0) return ZERO();
            // Example: rate 12345 at precision 2 gives 123.45, and at precision 4 gives 1.2345. A
            // negative precision multiplies instead (-1 turns 12 into 120) and is formatted with
            // F0.
            return (rate / Math.Pow(10, precision)).ToString("F" + Math.Max(precision, 0), CultureInfo.InvariantCulture);
        }

        public static string DisplayInDecimalFormat(double value, double quantity, int precision)
        {
            // Per-unit average: value 50000 over quantity 4 at precision 2 gives 12500 scaled,
            // shown as "125.00". A zero quantity returns "0" instead of dividing.
            return quantity == 0 ? ZERO() : DisplayInDecimalFormat(value / quantity, precision);
        }

        /// <summary>
        /// Convert.ToDecimal accepts any numeric type and parses strings in the current culture.
        /// Text it cannot parse throws.
        /// </summary>
        public static string DisplayInDecimalFormatTouch<T>(T rate, int precision) => DisplayInDecimalFormatTouch(Convert.ToDecimal(rate), precision);

        public static string DisplayInDecimalFormatTouch(decimal rate, int precision)
        {
            // The decimal-to-double cast can drop digits beyond about 15 significant figures
            // before the rate is formatted.
            return DisplayInDecimalFormat((double)rate, precision);
        }

        /// <summary>
        /// These wrappers all forward to DisplayInDecimalFormat, so the scripCode and assetToken
        /// parameters have no effect and the result depends only on rate and precision.
        /// </summary>
        public static string FormatPrice(double rate, int precision, long scripCode = 0)
        {
            return DisplayInDecimalFormat(rate, precision);
        }

        public static string DisplayWithGivenvaluePrecisiontouchlineWindowOnly(double rate, int precision, long scripCode = 0)
        {
            return DisplayInDecimalFormat(rate, precision);
        }

        public static string GetDecimalVal(double rate, int precision) { return DisplayInDecimalFormat(rate, precision); }

        public static string GetValueInDecimal(double rate, int precision, long scripCode = 0) { return DisplayInDecimalFormat(rate, precision); }

        public static string ConvertValueWithDecimalPoint(double rate, int precision, long scripCode = 0) { return DisplayInDecimalFormat(rate, precision); }

        public static string ConvertToDecimalPrice(double rate, int precision, long scripCode = 0) { return DisplayInDecimalFormat(rate, precision); }

        public static string CalculateScripRate(double rate, int precision, long scripCode = 0) { return DisplayInDecimalFormat(rate, precision); }

        public static string ConvertToDisplayRate(double rate, int precision, long scripCode = 0) { return DisplayInDecimalFormat(rate, precision); }

        public static string GetRateBandConvert(double rate, int precision, int assetToken) { return DisplayInDecimalFormat(rate, precision); }

        public static string FormatRate(double rate, int precision) { return DisplayInDecimalFormat(rate, precision); }

        public static string DisplayPriceInStringFormat(double rate, int precision) { return DisplayInDecimalFormat(rate, precision); }

        public static string GetTempStringPRorTP(double rate, int precision, long scripCode = 0) { return DisplayInDecimalFormat(rate, precision); }

        /// <summary>
        /// An amount in paise as rupees with the given number of decimals.
        /// </summary>
        public static string PaiseToRuppeConvertor(double paise, int decimals)
        {
            // The divisor is fixed at 100, whatever the scrip's precision: 12345 paise with 2
            // decimals gives "123.45". Zero gives "0.00" here, not "0", and negative decimals are
            // clamped to 0.
            return (paise / 100).ToString("F" + Math.Max(decimals, 0), CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Every one of these forwards to PaiseToRuppeConvertor, so each treats its input as paise
        /// whatever its name.
        /// </summary>
        public static string ConvertToDecimalString(double paise, int decimals) { return PaiseToRuppeConvertor(paise, decimals); }

        public static string ConvertPriceToString(double paise, int decimals) { return PaiseToRuppeConvertor(paise, decimals); }

        public static string ConvertRate(double paise, int decimals) { return PaiseToRuppeConvertor(paise, decimals); }

        public static string ConvertValue(double paise, int decimals) { return PaiseToRuppeConvertor(paise, decimals); }

        public static string GetCorrectPriceString(double paise, int decimals) { return PaiseToRuppeConvertor(paise, decimals); }

        public static string GetRatePaiseToRupee(double paise, int decimals) { return PaiseToRuppeConvertor(paise, decimals); }

        public static string RoundOffValue(double paise, int decimals) { return PaiseToRuppeConvertor(paise, decimals); }

        public static string CalculateDecimalValue(double paise, int decimals) { return PaiseToRuppeConvertor(paise, decimals); }

        /// <summary>
        /// A value (already in rupees) with the given number of decimals.
        /// </summary>
        public static string Format(double value, int decimals)
        {
            // Formats only and does no scaling; negative decimals are clamped to 0.
            return value.ToString("F" + Math.Max(decimals, 0), CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// AwayFromZero rounds a midpoint away from zero, so 2.5 at 0 decimals gives 3 and -2.5
        /// gives -3. The default to-even rule would give 2 and -2.
        /// </summary>
        public static double RoundDoubleVal(double value, int decimals) { return Math.Round(value, decimals, MidpointRounding.AwayFromZero); }

        public static string FormatNumericStringInDecimalRetainingSignWithHalfUp(double value, int decimals)
        {
            // Rounding comes before formatting so the midpoint rule is AwayFromZero. Math.Round
            // throws when decimals is negative or above 15.
            return Math.Round(value, decimals, MidpointRounding.AwayFromZero).ToString("F" + decimals, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// An amount with Indian digit grouping (12,34,567.89).
        /// </summary>
        public static string dataArrangeIndianRupee(double value, int decimals)
        {
            // The invariant format is cloned because the shared instance is read-only. Group sizes
            // {3, 2} make the first group three digits and every later group two, so 1234567.891
            // with 2 decimals gives "12,34,567.89".
            NumberFormatInfo format = (NumberFormatInfo)CultureInfo.InvariantCulture.NumberFormat.Clone();
            format.NumberGroupSizes = new[] { 3, 2 };
            return value.ToString("N" + decimals, format);
        }

        /// <summary>
        /// An amount shortened to thousands (K), lakhs (L) or crores (Cr).
        /// </summary>
        public static string ConvertToKFormat(double value, int decimals)
        {
            // The largest unit is tested first, and Abs lets a negative value pick the same unit:
            // -2500000 with 1 decimal gives "-25.0L".
            double size = Math.Abs(value);
            if (size >= 1e7) return Format(value / 1e7, decimals) + "Cr";
            if (size >= 1e5) return Format(value / 1e5, decimals) + "L";
            if (size >= 1e3) return Format(value / 1e3, decimals) + "K";
            return Format(value, decimals);
        }

        /// <summary>
        /// A quantity in words of the Indian scale: thousands, lakhs and crores.
        /// </summary>
        public static string GetQuantityInWords(long quantity)
        {
            double size = Math.Abs((double)quantity);
            // Double division keeps fractions, so 12500000 gives "1.25 Crore". Below 1000 the
            // plain integer is returned with no decimals.
            if (size >= 1e7) return Format(quantity / 1e7, 2) + " Crore";
            if (size >= 1e5) return Format(quantity / 1e5, 2) + " Lakh";
            if (size >= 1e3) return Format(quantity / 1e3, 2) + " Thousand";
            return quantity.ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// The value of a quantity at a price (rupees), in words of the Indian scale.
        /// </summary>
        public static string GetValueInWords(long quantity, decimal price)
        {
            // The product is a decimal. Math.Round on a decimal rounds midpoints to even, and
            // casting to long throws OverflowException outside the long range.
            return GetQuantityInWords((long)Math.Round(quantity * price));
        }

        public static string GetValueInWords(decimal value, int multiplier)
        {
            return GetQuantityInWords((long)Math.Round(value * multiplier));
        }

        /// <summary>
        /// Each field without the spaces around it.
        /// </summary>
        public static string[] TrimIfStartsOrEnds(string[] values)
        {
            // A null array returns null and null entries stay null; only leading and trailing
            // whitespace is removed.
            return values?.Select(v => v?.Trim()).ToArray();
        }

        public static string[] ConvertDatatoFormat(string[] values)
        {
            return TrimIfStartsOrEnds(values);
        }
    }
}

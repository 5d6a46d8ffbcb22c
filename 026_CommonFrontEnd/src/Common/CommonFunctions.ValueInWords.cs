namespace CommonFrontEnd.Common
{
    public static partial class CommonFunctions
    {
        /// <summary>The value of a quantity held as a decimal at a price, in words.</summary>
        public static string GetValueInWords(decimal quantity, decimal price)
        {
            return GetValueInWords((long)quantity, price);
        }
    }
}

using System.Collections.Generic;

namespace 슥
{
    /// <summary>
    /// One entry of 슻's catalogue: its two codes, its caption and description, and its field table
    /// (upper-cased field name to label). Its key 싃 is the two codes joined as
    /// ProductEntitlementTypeRecord.Key joins them, so the catalogue is read with those keys.
    /// </summary>
    internal class 싧
    {
        internal readonly int 싉;
        internal readonly int 싡;
        internal readonly string 싃;
        internal readonly string 싁;
        internal readonly string 싎;
        internal Dictionary<string, string> 싂 = new Dictionary<string, string>();

        internal 싧(int productGroupServiceId, int customerServiceId, string entitlementTypeCd, string entitlementTypeDescr)
        {
            싉 = productGroupServiceId;
            싡 = customerServiceId;
            싃 = productGroupServiceId.ToString() + "-" + customerServiceId.ToString();
            싁 = entitlementTypeCd;
            싎 = entitlementTypeDescr;
        }
    }
}

using System.Collections;
using System.Collections.Concurrent;

namespace DirectMessageController
{
    /// <summary>
    /// Static store of open interest figures keyed by instrument ID; every caller shares one table
    /// for the life of the process.
    /// </summary>
    public static class OIDataCollection
    {
        /// <summary>
        /// This will be used to hold every instrument as a key value pair with key as Instrument ID
        /// and value as Detail data packet object
        /// </summary>
        private static Hashtable mobjOICollection;

        /// <summary>
        /// Creates the table on first use, so callers always get a non-null instance back.
        /// </summary>
        public static Hashtable GetDataCollectionInstance() 
        {
            if (mobjOICollection == null)
                mobjOICollection = new Hashtable();

            return mobjOICollection;
        }

        public static void AddValueInCollection(long pintKey, OIDetail pobjValue) 
        {
            if (mobjOICollection != null)
            {
                // A repeated key replaces the earlier figures, so only the latest detail per
                // instrument is kept.
                if (mobjOICollection.ContainsKey(pintKey))
                    mobjOICollection[pintKey] = pobjValue;
                else
                    mobjOICollection.Add(pintKey, pobjValue);
            }
            else
            {
                //initialize collection instance
                mobjOICollection = new Hashtable();
                // Recurses once after creating the table; the second call takes the branch above.
                OIDataCollection.AddValueInCollection(pintKey, pobjValue);
            }
        }

        public static OIDetail GetValueFromCollection(long pintKey) 
        {
            if (mobjOICollection != null)
            {
                // An unknown key yields null rather than throwing, since Hashtable's indexer
                // returns null for a missing key.
                return (OIDetail)mobjOICollection[pintKey];
            }
            return null;
        }
    }

    public class OIDetail
    {
        public long OpenInterestQty = 0;
        public long OpenInterestValue = 0;
        public int OpenInterestChange = 0;
    }
}

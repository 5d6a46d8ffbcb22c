using System.Collections;
using System.Runtime.CompilerServices;

namespace DirectMessageController
{
	/// <summary>
	/// Summary description for LPPDataCollection.
	/// </summary>
	public static class LPPDataCollection
	{
		/// <summary>
		/// Created lazily and shared by every caller in the process.
		/// </summary>
		private static Hashtable mobjLPPDataCollection;
		[MethodImpl(MethodImplOptions.Synchronized)]
		public static Hashtable GetDataCollectionInstance()
		{
			// The check and the create are locked. The table itself is a plain Hashtable.
			if(mobjLPPDataCollection==null)
				mobjLPPDataCollection = new Hashtable();

			return mobjLPPDataCollection;
		}
		//Method used by threads to insert LPPDetail data structure into hashtable with the key
		// and Instance of LPPDetail as value and store in mobjLPPDataCollection
		[MethodImpl(MethodImplOptions.Synchronized)]
		public static void AddValueInCollection(long pintKey,LPPDetail pobjValue)
		{
			if(mobjLPPDataCollection!=null)
			{
				// A repeated key replaces the earlier detail, so only the latest limits per
				// instrument remain.
				if(mobjLPPDataCollection.ContainsKey(pintKey))
					mobjLPPDataCollection[pintKey] = pobjValue;
				else
					mobjLPPDataCollection.Add(pintKey,pobjValue);
			}
			else
			{
				mobjLPPDataCollection = new Hashtable();
				// Recurses once. The table now exists, so the call takes the first branch.
				AddValueInCollection(pintKey,pobjValue);
			}
		}
		//Method used to get instance of LPPDetail 
		// based on the key from hashtable mobjLPPDataCollection.
		public static LPPDetail GetValueFromCollection(long pintKey)
		{
			if(mobjLPPDataCollection!=null)
			{
				// A missing key gives null. Keys are boxed longs, so a lookup must pass a long,
				// since an int key would not match.
				return (LPPDetail)mobjLPPDataCollection[pintKey];
			}
			return null;
		}
	}
}

namespace DirectMessageController.Buffer
{
	using System;
	using System.Collections;
	using System.Collections.Concurrent;

	/// <summary>
	/// Lookup of contract values by instrument code, created on first use. Nothing here is
	/// synchronized.
	/// </summary>
	public static class ContractCollection
	{
		static Hashtable mobjContractCollection;

		public static Hashtable GetDataCollectionInstance()
		{
			if (mobjContractCollection == null)
				mobjContractCollection = new Hashtable();

			return mobjContractCollection;
		}

		public static void AddValueInCollection(long pintKey, Int32 pobjValue)
		{

			if (mobjContractCollection != null)
			{
				// Adding a key that already exists overwrites the old value, so a duplicate code
				// never throws.
				if (mobjContractCollection.ContainsKey(pintKey))
					mobjContractCollection[pintKey] = pobjValue;
				else
					mobjContractCollection.Add(pintKey, pobjValue);
			}
			else
			{
				mobjContractCollection = new Hashtable();
				AddValueInCollection(pintKey, pobjValue);
			}
		}

		public static Int32 GetValueFromCollection(Int64 pintKey)
		{

			if (mobjContractCollection != null)
			{
				// Keys must be boxed as long; an unknown code gives null, and unboxing null
				// throws. 1 is returned only before any value has been stored.
				return (Int32)mobjContractCollection[pintKey];
			}
			else
				return 1;
		}
	}
}

namespace DirectMessageController.Buffer
{
	using System;
	using System.Collections;
	using System.Collections.Concurrent;
	using System.Runtime.CompilerServices;

	/// <summary>
	/// Lookup of contract values by instrument code, created on first use. Creating and adding
	/// are synchronized.
	/// </summary>
	public static class ContractCollection
	{
		static Hashtable mobjContractCollection;

		[MethodImpl(MethodImplOptions.Synchronized)]
		public static Hashtable GetDataCollectionInstance()
		{
			if (mobjContractCollection == null)
				mobjContractCollection = new Hashtable();

			return mobjContractCollection;
		}

		[MethodImpl(MethodImplOptions.Synchronized)]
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
				// Keys must be boxed as long; an unknown code gives null, and then 1 is
				// returned, as before any value has been stored.
				object lobjValue = mobjContractCollection[pintKey];
				return lobjValue != null ? (Int32)lobjValue : 1;
			}
			else
				return 1;
		}
	}
}

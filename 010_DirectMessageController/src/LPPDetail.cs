namespace DirectMessageController
{
	/// <summary>
	/// Summary description for LPPDetail.
	/// </summary>
	public class LPPDetail
	{
		/// <summary>
		/// Limits copied from an LPP range record. The instrument code is held only as the
		/// collection key.
		/// </summary>
		public long UpperLimitExecutionPrice;
        public long LowerLimitExecutionPrice;
        public long ReservedField5;
        public long ReservedField6;

		public LPPDetail()
		{
		}
	}

}

/*
 * Represents one equity scrip's listing attributes as properties that raise PropertyChanged
 * whenever they are assigned. Each setter stores its field and then calls OnPropertyChanged with a
 * string from a wn call. No value is validated or compared with the previous one.
 */
using System.ComponentModel;
using b;

namespace Contracts
{
    class EquityScrip : INotifyPropertyChanged
    {
        private long scId;

		private int scripCode;

		private string exchangeCode;

		private string scripId;

		private string scripName;

		private string groupName;

		private int faceValue;

		private int marketLot;

		/// <summary>
		/// A double, matching DerivativeContract.TickSize rather than the int TickSize of
		/// DerivativeContractDetail. Its setter uses the same wn call as those TickSize setters.
		/// </summary>
		private double tickSize;

		/// <summary>
		/// A single char whose value before assignment is '\0'. No member here limits which
		/// characters are accepted.
		/// </summary>
		private char status;

		private string isinCode;

		private int callAuctionIndicator;

		/// <summary>
		/// A long sequence value stored as given; nothing in this class increments or orders it.
		/// </summary>
		private long scSequenceId;
		public long SCID
		{
			get { return scId; }
			set { scId = value; OnPropertyChanged(wn.싴()); }
		}
		public int ScripCode
		{
			get { return scripCode; }
			set { scripCode = value; OnPropertyChanged(wn.쌋싄()); }
		}
		public string ExchangeCode
		{
			get { return exchangeCode; }
			set { exchangeCode = value; OnPropertyChanged(wn.슴슰()); }
		}
		public string ScripId
		{
			get { return scripId; }
			set { scripId = value; OnPropertyChanged(wn.싉싾()); }
		}
		public string ScripName
		{
			get { return scripName; }
			set { scripName = value; OnPropertyChanged(wn.싉싏()); }
		}
		public string GroupName
		{
			get { return groupName; }
			set { groupName = value; OnPropertyChanged(wn.싉싺()); }
		}
		public int FaceValue
		{
			get { return faceValue; }
			set { faceValue = value; OnPropertyChanged(wn.싟싊()); }
		}
		public int MarketLot
		{
			get { return marketLot; }
			set { marketLot = value; OnPropertyChanged(wn.싉싒()); }
		}
		public double TickSize
		{
			get { return tickSize; }
			set { tickSize = value; OnPropertyChanged(wn.슴()); }
		}
		public char Status
		{
			get { return status; }
			set { status = value; OnPropertyChanged(wn.싟싱()); }
		}
		public string IsinCode
		{
			get { return isinCode; }
			set { isinCode = value; OnPropertyChanged(wn.싉싞()); }
		}		
		public int CallAuctionIndicator
		{
			get { return callAuctionIndicator; }
			set { callAuctionIndicator = value; OnPropertyChanged(wn.싉슲()); }
		}
		public long SCSequenceId
		{
			get { return scSequenceId; }
			set { scSequenceId = value; OnPropertyChanged(wn.싯()); }
		}
		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>
		/// Raises the event synchronously on the setting thread, and does nothing when nobody has
		/// subscribed.
		/// </summary>
		private void OnPropertyChanged(string propertyName = "")
		{
			PropertyChangedEventHandler handler = PropertyChanged;
			if (handler != null)
			{
				PropertyChangedEventArgs arg = new PropertyChangedEventArgs(propertyName);
				PropertyChanged(this, arg);
			}
		}
	}
}

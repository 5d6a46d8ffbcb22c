/*
 * Carries a derivative contract's descriptive fields as notifying properties whose members, types
 * and notification calls mirror DerivativeContractDetail. A setter first stores the value and then
 * raises PropertyChanged through OnPropertyChanged, so handlers read the updated state. Repeated
 * assignments of an equal value still notify.
 */
using System.ComponentModel;
using b;

namespace Contracts
{
	class DerivativeContractInfo : INotifyPropertyChanged
	{


		/// <summary>
		/// Declared long, unlike the int BOWID of DerivativeContract, so converting between the two
		/// needs an explicit cast.
		/// </summary>
		private long bowId;

		private int contractTokenNum;

		private int assestTokenNum;


		private string instrumentType;

		private string underlyingAsset;

		private string expiryDate;

		/// <summary>
		/// The strike price and tick size are ints here, whereas DerivativeContract keeps a string
		/// strike and a double tick size.
		/// </summary>
		private int strikePrice;

		private string optionType;

		private string precision;

		private int minimumLotSize;

		private int tickSize;

		private string instrumentName;

		private int quantityMultiplier;

		private string deleteFlag;

		/// <summary>
		/// Kept as a string exactly as given; no member here turns it into a flag or checks its
		/// text.
		/// </summary>
		private string inBannedPeriod;
		public long BOWID
		{
			get { return bowId; }
			set { bowId = value; OnPropertyChanged(wn.싉싀()); }
		}
		public int ContractTokenNum
		{
			get { return contractTokenNum; }
			set { contractTokenNum = value; OnPropertyChanged(wn.싉쌒()); }
		}
		public int AssestTokenNum
		{
			get { return assestTokenNum; }
			set { assestTokenNum = value; OnPropertyChanged(wn.싉싛()); }
		}
		public string InstrumentType
		{
			get { return instrumentType; }
			set { instrumentType = value; OnPropertyChanged(wn.싉습()); }
		}
		public string UnderlyingAsset
		{
			get { return underlyingAsset; }
			set { underlyingAsset = value; OnPropertyChanged(wn.싉쌀()); }
		}
		public string ExpiryDate
		{
			get { return expiryDate; }
			set { expiryDate = value; OnPropertyChanged(wn.싡()); }
		}
		public int StrikePrice
		{
			get { return strikePrice; }
			set { strikePrice = value; OnPropertyChanged(wn.싁()); }
		}
		public string OptionType
		{
			get { return optionType; }
			set { optionType = value; OnPropertyChanged(wn.싎()); }
		}
		public string Precision
		{
			get { return precision; }
			set { precision = value; OnPropertyChanged(wn.싉쌘()); }
		}
		public int MinimumLotSize
		{
			get { return minimumLotSize; }
			set { minimumLotSize = value; OnPropertyChanged(wn.싉슩()); }
		}
		public int TickSize
		{
			get { return tickSize; }
			set { tickSize = value; OnPropertyChanged(wn.슴()); }
		}
		public string InstrumentName
		{
			get { return instrumentName; }
			set { instrumentName = value; OnPropertyChanged(wn.싉()); }
		}
		public int QuantityMultiplier
		{
			get { return quantityMultiplier; }
			set { quantityMultiplier = value; OnPropertyChanged(wn.싉쌔()); }
		}
		public string DeleteFlag
		{
			get { return deleteFlag; }
			set { deleteFlag = value; OnPropertyChanged(wn.싡싧()); }
		}
		public string InBannedPeriod
		{
			get { return inBannedPeriod; }
			set { inBannedPeriod = value; OnPropertyChanged(wn.쌗()); }
		}
		public event PropertyChangedEventHandler PropertyChanged;
		/// <summary>
		/// Builds a PropertyChangedEventArgs for the name and invokes subscribers on the current
		/// thread. With none attached, it returns without allocating anything.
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

/*
 * Holds one derivative contract's attributes as settable properties and reports each change
 * through INotifyPropertyChanged, so listeners such as data bindings can refresh. Every setter
 * stores the value first and then calls OnPropertyChanged with the string returned by a wn call. A
 * handler that reads the property back therefore already sees the new value. Assignments are not
 * compared with the old value, so storing an equal value still raises the event. The class has no
 * access modifier and is therefore internal to its assembly.
 */
using System;
using System.ComponentModel;
using b;

namespace Contracts
{
    class DerivativeContract : INotifyPropertyChanged
    {
		/// <summary>
		/// BOWID is an int here but a long in DerivativeContractDetail and DerivativeContractInfo.
		/// Copying from those types needs an explicit narrowing cast, and values outside the int
		/// range lose their high bits.
		/// </summary>
		private int bowId;

		private string scripId;

		private int contractTokenNum;

		private int assestTokenNum;

		private string instrumentType;

		private string assetCd;

		private string expiryDate;

		/// <summary>
		/// Unlike the string ExpiryDate, this holds a DateTime. The two are set separately and
		/// nothing keeps them in step. Until it is assigned, the field stays at DateTime.MinValue.
		/// </summary>
		private DateTime expiryDateTime;

		private string strikePrice;

		private string optionType;
		/// <summary>
		/// Held as a single char, whereas DerivativeContractDetail and DerivativeContractInfo keep
		/// Precision as a string, so copying between them needs a conversion.
		/// </summary>
		private char precision;
		private int partitionId;
		private int productId;
		private int capacityGroupId;
		private int minimumLotSize;
		private double tickSize;
		private string instrumentName;

		private int quantityMultiplier;

		private int underlyingMarket;
		private string contractType;

		private double basePrice;

		private string deleteFlag;

		/// <summary>
		/// This is a decimal companion to the string StrikePrice. Compared as strings, "100" sorts
		/// before "20"; compared as decimals, 20 comes before 100. Setting StrikePrice does not
		/// update this field.
		/// </summary>
		private decimal strikePriceSort;

		private int contractTokenNumLeg1;

		/// <summary>
		/// The leg token numbers and their Sort counterparts are independent ints. Each setter
		/// raises its own notification, and none of them updates the others.
		/// </summary>
		private int contractTokenNumLeg1Sort;
		private int contractTokenNumLeg2;
		private int contractTokenNumLeg2Sort;
		private long ntaScripCode;
		private int strategyId;

		private int noofLegsinStrategy;
		private string eligibility;
		public int BOWID
		{
			get { return bowId; }
			set { bowId = value; OnPropertyChanged(wn.싉싀()); }
		}
		public string ScripID
		{
			get { return scripId; }
			set { scripId = value; OnPropertyChanged(wn.싡슻()); }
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
		public string AssetCD
		{
			get { return assetCd; }
			set { assetCd = value; OnPropertyChanged(wn.싡싁()); }
		}
		public string ExpiryDate
		{
			get { return expiryDate; }
			set { expiryDate = value; OnPropertyChanged(wn.싡()); }
		}
		public DateTime ExpiryDateTime
		{
			get { return expiryDateTime; }
			set { expiryDateTime = value; OnPropertyChanged(wn.식싨()); }
		}
		public string StrikePrice
		{
			get { return strikePrice; }
			set { strikePrice = value; OnPropertyChanged(wn.싁()); }
		}
		public string OptionType
		{
			get { return optionType; }
			set { optionType = value; OnPropertyChanged(wn.싎()); }
		}
		public char Precision
		{
			get { return precision; }
			set { precision = value; OnPropertyChanged(wn.싉쌘()); }
		}
		public int PartitionID
		{
			get { return partitionId; }
			set { partitionId = value; OnPropertyChanged(wn.싉쌈()); }
		}
		public int ProductID
		{
			get { return productId; }
			set { productId = value; OnPropertyChanged(wn.싡슥()); }
		}
		public int CapacityGroupID
		{
			get { return capacityGroupId; }
			set { capacityGroupId = value; OnPropertyChanged(wn.싡싟()); }
		}
		public int MinimumLotSize
		{
			get { return minimumLotSize; }
			set { minimumLotSize = value; OnPropertyChanged(wn.싉슩()); }
		}
		public double TickSize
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

		public int UnderlyingMarket
		{
			get { return underlyingMarket; }
			set { underlyingMarket = value; OnPropertyChanged(wn.싡신()); }
		}
		public string ContractType
		{
			get { return contractType; }
            set { contractType = value; OnPropertyChanged(wn.싉슧()); }
        }
		public double BasePrice
		{
			get { return basePrice; }
			set { basePrice = value; OnPropertyChanged(wn.싡쌢()); }
		}
		public string DeleteFlag
		{
			get { return deleteFlag; }
			set { deleteFlag = value; OnPropertyChanged(wn.싡싧()); }
		}
		public decimal StrikePriceSort
		{
			get { return strikePriceSort; }
			set { strikePriceSort = value; OnPropertyChanged(wn.식싻()); }
		}
		public int ContractTokenNum_Leg1
		{
			get { return contractTokenNumLeg1; }
			set { contractTokenNumLeg1 = value; OnPropertyChanged(wn.싉식()); }
		}
		public int ContractTokenNumLeg1Sort
		{
			get { return contractTokenNumLeg1Sort; }
			set { contractTokenNumLeg1Sort = value; OnPropertyChanged(wn.식쌡()); }
		}
		public int ContractTokenNum_Leg2
		{
			get { return contractTokenNumLeg2; }
			set { contractTokenNumLeg2 = value; OnPropertyChanged(wn.싉싣()); }
		}
		public int ContractTokenNumLeg2Sort
		{
			get { return contractTokenNumLeg2Sort; }
			set { contractTokenNumLeg2Sort = value; OnPropertyChanged(wn.식싶()); }
		}
		public long NTAScripCode
		{
			get { return ntaScripCode; }
			set { ntaScripCode = value; OnPropertyChanged(wn.싉싈()); }
		}
		public int StrategyID
		{
			get { return strategyId; }
			set { strategyId = value; OnPropertyChanged(wn.싉실()); }
		}
		public int NoofLegsinStrategy
		{
			get { return noofLegsinStrategy; }
			set { noofLegsinStrategy = value; OnPropertyChanged(wn.싉싩()); }
		}
		public string Eligibility
		{
			get { return eligibility; }
			set { eligibility = value; OnPropertyChanged(wn.싉싘()); }
		}

		public event PropertyChangedEventHandler PropertyChanged;
		/// <summary>
		/// Raises PropertyChanged synchronously on the caller's thread with the given name, and
		/// does nothing when no handler is subscribed. Every setter above passes an explicit name,
		/// so this class never uses the default argument.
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

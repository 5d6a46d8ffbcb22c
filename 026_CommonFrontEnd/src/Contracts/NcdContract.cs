/*
 * Holds the fields of an NCD contract as long and string properties that raise PropertyChanged
 * after every assignment. Dates, prices and quantities are held as raw long values, and the
 * display expiry is a separate string; nothing in the class converts between them. Each setter
 * stores its value and then calls OnPropertyChanged with the string returned by a wn call, so
 * handlers observe the new value. Equal values still notify.
 */
using System.ComponentModel;
using b;

namespace Contracts
{
	class NcdContract : INotifyPropertyChanged
	{
		private long ncdId;

		private long ncdToken;

		private string ncdInstrumentName;

		private string ncdSymbol;

		/// <summary>
		/// The expiry is a long, while NCDDisplayExpiryDate is a string. Setting one leaves the
		/// other unchanged, so a caller that changes the expiry has to set both.
		/// </summary>
		private long ncdExpiryDate;

		private string ncdDisplayExpiryDate;

		private long ncdStrikePrice;

		private string ncdOptionType;

		private long ncdBoardLotQuantity;

		private long ncdTickSize;

		private string ncdName;

		/// <summary>
		/// The exercise start and end are independent longs, and no member checks that the start
		/// comes before the end.
		/// </summary>
		private long ncdExerciseStartDate;

		private long ncdExerciseEndDate;

		/// <summary>
		/// The numerator and denominator are stored as two separate longs. No member here combines
		/// them or divides one by the other.
		/// </summary>
		private long ncdPriceNumerator;

		private long ncdPriceDenominator;

		private string ncdPriceUnit;

		private string ncdQuantityUnit;

		private string ncdDeliveryUnit;

		/// <summary>
		/// Delivery lot quantity sits beside NCDBoardLotQuantity as its own long, and neither
		/// setter reads or adjusts the other.
		/// </summary>
		private long ncdDeliveryLotQuantity;

		private long ncdSequenceId;

		/// <summary>
		/// A string token beside the long NCDToken. The two are assigned separately and are not
		/// kept in step.
		/// </summary>
		private string ncdTokenString;
		public long NCDID
		{
			get { return ncdId; }
			set { ncdId = value; OnPropertyChanged(wn.신싟()); }
		}
		public long NCDToken
		{
			get { return ncdToken; }
			set { ncdToken = value; OnPropertyChanged(wn.싡싩()); }
		}
		public string NCDInstrumentName
		{
			get { return ncdInstrumentName; }
			set { ncdInstrumentName = value; OnPropertyChanged(wn.싡싘()); }
		}
		public string NCDSymbol
		{
			get { return ncdSymbol; }
			set { ncdSymbol = value; OnPropertyChanged(wn.싡슺()); }
		}
		public long NCDExpiryDate
		{
			get { return ncdExpiryDate; }
			set { ncdExpiryDate = value; OnPropertyChanged(wn.싡쌁()); }
		}
		public string NCDDisplayExpiryDate
		{
			get { return ncdDisplayExpiryDate; }
			set { ncdDisplayExpiryDate = value; OnPropertyChanged(wn.신싡()); }
		}
		public long NCDStrikePrice
		{
			get { return ncdStrikePrice; }
			set { ncdStrikePrice = value; OnPropertyChanged(wn.싡싊()); }
		}
		public string NCDOptionType
		{
			get { return ncdOptionType; }
			set { ncdOptionType = value; OnPropertyChanged(wn.싡심()); }
		}
		public long NCDBoardLotQuantity
		{
			get { return ncdBoardLotQuantity; }
			set { ncdBoardLotQuantity = value; OnPropertyChanged(wn.신싁()); }
		}
		public long NCDTickSize
		{
			get { return ncdTickSize; }
			set { ncdTickSize = value; OnPropertyChanged(wn.신싎()); }
		}
		public string NCDName
		{
			get { return ncdName; }
			set { ncdName = value; OnPropertyChanged(wn.신싰()); }
		}
		public long NCDExerciseStartDate
		{
			get { return ncdExerciseStartDate; }
			set { ncdExerciseStartDate = value; OnPropertyChanged(wn.싡싽()); }
		}
		public long NCDExerciseEndDate
		{
			get { return ncdExerciseEndDate; }
			set { ncdExerciseEndDate = value; OnPropertyChanged(wn.싡슮()); }
		}
		public long NCDPriceNumerator
		{
			get { return ncdPriceNumerator; }
			set { ncdPriceNumerator = value; OnPropertyChanged(wn.신슴()); }
		}
		public long NCDPriceDenominator
		{
			get { return ncdPriceDenominator; }
			set { ncdPriceDenominator = value; OnPropertyChanged(wn.신쌜()); }
		}
		public string NCDPriceUnit
		{
			get { return ncdPriceUnit; }
			set { ncdPriceUnit = value; OnPropertyChanged(wn.싡쌕()); }
		}
		public string NCDQuantityUnit
		{
			get { return ncdQuantityUnit; }
			set { ncdQuantityUnit = value; OnPropertyChanged(wn.싡슨()); }
		}
		public string NCDDeliveryUnit
		{
			get { return ncdDeliveryUnit; }
			set { ncdDeliveryUnit = value; OnPropertyChanged(wn.싡쌃()); }
		}
		public long NCDDeliveryLotQuantity
		{
			get { return ncdDeliveryLotQuantity; }
			set { ncdDeliveryLotQuantity = value; OnPropertyChanged(wn.싡쌆()); }
		}
		public long NCDSequenceId
		{
			get { return ncdSequenceId; }
			set { ncdSequenceId = value; OnPropertyChanged(wn.신슶()); }
		}
		public string NCDTokenString
		{
			get { return ncdTokenString; }
			set { ncdTokenString = value; OnPropertyChanged(wn.싡싏()); }
		}
		public event PropertyChangedEventHandler PropertyChanged;
		/// <summary>
		/// Invokes subscribers on the current thread; when there are no subscribers, the event is
		/// skipped.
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

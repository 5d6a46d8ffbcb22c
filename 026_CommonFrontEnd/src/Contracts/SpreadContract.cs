/*
 * Describes a spread contract by its own token, two leg tokens and strategy fields, raising
 * PropertyChanged after each property is assigned. Most setters take their event name from a wn
 * call, while ComplexInstrumentType passes a literal string.
 */
using System.ComponentModel;
using b;

namespace Contracts
{
	class SpreadContract : INotifyPropertyChanged
	{
		private int contractTokenNum;

		private int contractTokenNumLeg1;

		private int contractTokenNumLeg2;

		/// <summary>
		/// A long, wider than the int ScripCode in EquityScrip, so copying in the other direction
		/// needs a cast.
		/// </summary>
		private long scripCode;

		private int strategyId;
		private int noofLegsinStrategy;
		/// <summary>
		/// A char here, whereas DerivativeContract stores Eligibility as a string, so copying
		/// between them needs a conversion.
		/// </summary>
		private char eligibility;

		private string complexInstrumentType;

		public int ContractTokenNum
		{
			get { return contractTokenNum; }
			set { contractTokenNum = value; OnPropertyChanged(wn.싉쌒()); }
		}

		public int ContractTokenNum_Leg1
		{
			get { return contractTokenNumLeg1; }
			set { contractTokenNumLeg1 = value; OnPropertyChanged(wn.싉식()); }
		}

		public int ContractTokenNum_Leg2
		{
			get { return contractTokenNumLeg2; }
			set { contractTokenNumLeg2 = value; OnPropertyChanged(wn.싉싣()); }
		}

		public long ScripCode
		{
			get { return scripCode; }
			set { scripCode = value; OnPropertyChanged(wn.쌋싄()); }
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

		public char Eligibility
		{
			get { return eligibility; }
			set { eligibility = value; OnPropertyChanged(wn.싉싘()); }
		}

		public string ComplexInstrumentType
		{
			get { return complexInstrumentType; }
			set { complexInstrumentType = value; OnPropertyChanged("ComplexInstrumentType"); }
		}
		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>
		/// Notifies synchronously on the setting thread; without subscribers, nothing happens.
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

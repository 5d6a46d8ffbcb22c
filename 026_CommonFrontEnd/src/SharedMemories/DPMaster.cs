/*
 * Two value holders: DP keeps integer price, circuit and date fields for one security code, and
 * ScripMasterSpnIndices pairs an index code with two names. Every property passes straight through
 * to one private field. DP gives each field an explicit starting value, so a new DP reads 0, a
 * space or an empty string instead of null. ScripMasterSpnIndices has no initializers, so its
 * strings stay null until set.
 */
using System;

namespace CommonFrontEnd.SharedMemories
{
    public class DP
    {
        private int _securityCode = 0;
        /// <summary>
        /// Starts as a space, not '\0', so a flag that was never set compares equal to ' '.
        /// </summary>
        private char _circuitRelaxFlag = ' ';
        private long _previousClosePrice = 0;
        private int _lowerCircuit = 0;
        private int _upperCircuit = 0;
        private long _lowerCircuitPrice = 0;
        /// <summary>
        /// Circuit prices are long while the circuit values and 52-week prices are int.
        /// DecimalLocator sits beside them, but nothing in this class scales any of these numbers
        /// with it.
        /// </summary>
        private long _upperCircuitePrice = 0;
        private int _weeksHighprice = 0;
        private int _weeksLowprice = 0;
        private string _dateof52weeksHighprice = String.Empty;
        private string _dateof52weeksLowprice = String.Empty;
        private string _lastTradeDate = String.Empty;
        private int _decimalLocator = 0;
        private int _filler2 = 0;
        private int _filler3 = 0;
        private int _filler4 = 0;

        public int SecurityCode { get => _securityCode; set => _securityCode = value; }
        public char CircuitRelaxFlag { get => _circuitRelaxFlag; set => _circuitRelaxFlag = value; }
        public long PreviousClosePrice { get => _previousClosePrice; set => _previousClosePrice = value; }
        public int LowerCircuit { get => _lowerCircuit; set => _lowerCircuit = value; }
        public int UpperCircuit { get => _upperCircuit; set => _upperCircuit = value; }
        public long LowerCircuitPrice { get => _lowerCircuitPrice; set => _lowerCircuitPrice = value; }
        public long UpperCircuitePrice { get => _upperCircuitePrice; set => _upperCircuitePrice = value; }
        public int WeeksHighprice { get => _weeksHighprice; set => _weeksHighprice = value; }
        public int WeeksLowprice { get => _weeksLowprice; set => _weeksLowprice = value; }
        public string Dateof52weeksHighprice { get => _dateof52weeksHighprice; set => _dateof52weeksHighprice = value; }
        public string Dateof52weeksLowprice { get => _dateof52weeksLowprice; set => _dateof52weeksLowprice = value; }
        public string LastTradeDate { get => _lastTradeDate; set => _lastTradeDate = value; }
        public int DecimalLocator { get => _decimalLocator; set => _decimalLocator = value; }
        public int Filler2 { get => _filler2; set => _filler2 = value; }
        public int Filler3 { get => _filler3; set => _filler3 = value; }
        public int Filler4 { get => _filler4; set => _filler4 = value; }

    }

    public class ScripMasterSpnIndices
    {
        private long _indexCode;
        private string _existingShortName;
        private string _rebrandedLongName;

        public long IndexCode { get => _indexCode; set => _indexCode = value; }
        /// <summary>
        /// The property names end in _ca while the fields do not. Outside code sees only the
        /// property names, so renaming the properties, not the fields, is what breaks callers.
        /// </summary>
        public string ExistingShortName_ca { get => _existingShortName; set => _existingShortName = value; }
        public string RebrandedLongName_ca { get => _rebrandedLongName; set => _rebrandedLongName = value; }
    }

}

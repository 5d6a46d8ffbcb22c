using System;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Global
{
    public class UtilityApplicationDetails
    {
        private string _CurrentDirectory;
        /// <summary>
        /// It gets the details of the Current Working Directory.
        /// </summary>
        public string CurrentDirectory { get { return _CurrentDirectory = Environment.CurrentDirectory; } }
        private int _MaxDecimalPoint;
        /// <summary>
        /// It gets the max decimal point for a decimal number.
        /// </summary>
        public int MaxDecimalPoint { get { return _MaxDecimalPoint; } set { _MaxDecimalPoint = value; } }
        private int _MarketMoverFrequency;
        /// <summary>
        /// It gets the Market Mover Frequency value as stored in the settings.
        /// </summary>
        public int MarketMoverFrequency { get { return _MarketMoverFrequency; } set { _MarketMoverFrequency = value; } }


        /// <summary>
        /// Lazy singleton created on the first GetInstance read. The public constructor still
        /// allows other instances.
        /// </summary>
        private static UtilityApplicationDetails _Instance = null;
        /// <summary>
        /// It creats an instance of UtilityApplicationDetails which encapsulates the basic details of the application.
        /// </summary>
        public static UtilityApplicationDetails GetInstance
        {
            get
            {
                if (_Instance == null)
                {
                    _Instance = new UtilityApplicationDetails();
                }
                return _Instance;
            }
        }

        /// <summary>
        /// MaxDecimalPoint starts at 4. MarketMoverFrequency is 6 when the MarketMoverTime setting
        /// is null or empty, or the main window's settings can't load (WPF under Mono). Otherwise Convert.ToInt16 throws on non-numeric text or on values
        /// above 32767. MainWindowVM.parser must be set before first use.
        /// </summary>
        public UtilityApplicationDetails()
        {
            _MaxDecimalPoint = 4;
            _MarketMoverFrequency = 6;
            Common.CommonFunctions.ScreenUpdate(() => _MarketMoverFrequency = string.IsNullOrEmpty(MainWindowVM.parser.GetSetting("MarketMoverTime", "no.seconds"))
                ? 6 : Convert.ToInt16(MainWindowVM.parser.GetSetting("MarketMoverTime", "no.seconds")));//### Market Mover Time TWS
        }
    }
}

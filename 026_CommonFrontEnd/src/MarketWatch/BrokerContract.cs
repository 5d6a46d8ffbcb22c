/*
 * Holds four integer broker values, a default and a daily one for each of Inst and NonInst, and
 * each setter stores its value and then calls the inherited NotifyPropertyChanged.
 */
using CommonFrontEnd.ViewModel;

namespace MarketWatch
{
    internal class BrokerContract : BaseViewModel {
        private int defaultInstBroker;
        private int dailyInstBroker;
        private int defaultNonInstBroker;
        private int dailyNonInstBroker;
        
        public int DefaultInstBroker
        {
            get { return defaultInstBroker; }
            // Notifies even when the new value equals the old one; the name passed comes from a
            // call into b.wn, not a literal.
            set { defaultInstBroker = value; NotifyPropertyChanged(b.wn.싷쌔()); }
        }
        public int DailyInstBroker
        {
            get { return dailyInstBroker; }
            set { dailyInstBroker = value; NotifyPropertyChanged(b.wn.싷슧()); }
        }
        public int DefaultNonInstBroker
        {
            get { return defaultNonInstBroker; }
            set { defaultNonInstBroker = value; NotifyPropertyChanged(b.wn.싷싐()); }
        }
        public int DailyNonInstBroker
        {
            get { return dailyNonInstBroker; }
            set { dailyNonInstBroker = value; NotifyPropertyChanged(b.wn.싷쌈()); }
        }
    }
}

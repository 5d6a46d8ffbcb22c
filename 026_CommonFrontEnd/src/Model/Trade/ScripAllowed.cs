/*
 * Holds a status and group for one scrip code as a bindable row. Each setter stores its value and
 * then calls the inherited BaseViewModel's NotifyPropertyChanged once per assignment.
 */
namespace CommonFrontEnd.Model.Trade
{
    public class ScripAllowed : CommonFrontEnd.ViewModel.BaseViewModel
    {
        private string _Status;
        private string _Group;
        private long _ScripCode;

        public string Status
        {
            get { return _Status; }
            set
            {
                _Status = value;
                NotifyPropertyChanged(ObservableProperties.Status);
            }
        }

        public string Group
        {
            get { return _Group; }
            set
            {
                _Group = value;
                NotifyPropertyChanged(ObservableProperties.Group);
            }
        }

        /// <summary>
        /// ScripCode is a long, so it reads as 0 until it is set.
        /// </summary>
        public long ScripCode
        {
            get { return _ScripCode; }
            set
            {
                _ScripCode = value;
                NotifyPropertyChanged(ObservableProperties.ScripCode);
            }
        }


    }
}

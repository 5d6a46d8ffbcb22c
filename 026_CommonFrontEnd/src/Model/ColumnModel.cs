/*
 * Column descriptor (header text, index, width) whose setters raise PropertyChanged so that bound
 * views pick up each change.
 */
using System.ComponentModel;

namespace CommonFrontEnd.Model
{
    public class ColumnModel : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        private string _header;
        public string Header
        {
            get => _header;
            set
            {
                _header = value;
                NotifyPropertyChanged();
            }
        }
        private int _index;

        public int index
        {
            get => _index;
            set
            {
                _index = value;
                NotifyPropertyChanged();
            }
        }
        private int _width;

        public int width
        {
            get => _width;
            set
            {
                _width = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// Setters call this with no argument, so the event carries an empty property name, which
        /// data binding treats as all properties changed. It fires even when the new value equals
        /// the old one.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            // The handler is copied to a local first so that an unsubscribe between the null check
            // and the call cannot leave a null delegate to invoke.
            PropertyChangedEventHandler propChanged =
                PropertyChanged;
            if (propChanged != null)
            {
                propChanged(
                    this, new PropertyChangedEventArgs(propertyName));
            }
        }


    }
}

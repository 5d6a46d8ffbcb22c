/*
 * Holds one selectable file entry for data binding, with a path, a name and two selection flags.
 * Each setter stores its value and then raises PropertyChanged, using a name taken from Const,
 * through OnPropertyChanged.
 */
namespace CommonFrontEnd.Model
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using Utilities;

    public class ConvertToCSVModel : INotifyPropertyChanged
    {
        private bool _IsSelected;
        /// <summary>
        /// The path starts as an empty string, so it reads "" rather than null before it is first
        /// set; FileName has no such default.
        /// </summary>
        private string _FilePath = String.Empty;
        private string _FileName;
        private bool _CheckBoxChecked;

        public bool IsSelected
        {
            set
            {
                // Notifies on every assignment, even when the value is unchanged, so bound views
                // refresh each time.
                this._IsSelected = value;
                this.OnPropertyChanged(Const.IsSelected);
            }
            get { return _IsSelected; }
        }

        public string FilePath
        {
            set
            {
                this._FilePath = value;
                this.OnPropertyChanged(Const.FilePath);
            }
            get { return _FilePath; }
        }

        public string FileName
        {
            get { return _FileName; }
            set
            {
                this._FileName = value;
                this.OnPropertyChanged(Const.FileName);
            }
        }

        public bool CheckBoxChecked
        {
            get { return _CheckBoxChecked; }
            set
            {
                this._CheckBoxChecked = value;
                this.OnPropertyChanged(Const.CheckBoxChecked);
            }
        }

        /// <summary>
        /// The field target hides the event's backing delegate field in debugger views.
        /// </summary>
        [field: DebuggerBrowsable(DebuggerBrowsableState.Never)]
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// The default empty name means every property changed, by the binding convention.
        /// </summary>
        private void OnPropertyChanged(string name = "")
        {
            PropertyChangedEventHandler handler = this.PropertyChanged;
            // With no subscribers, nothing is raised.
            if (handler != null)
            {
                var e = new PropertyChangedEventArgs(name);
                this.PropertyChanged(this, e);
            }
        }
    }
}

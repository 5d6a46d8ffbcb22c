/*
 * Keeps one basket row's scrip, margin and allow flag for a WPF grid, and tracks whether the row
 * is new, edited or untouched. Editing Margin0 or IsAllow0 moves IsChange and Action through a
 * small state machine driven by the Mode constants. BasketDetails holds the same values in plain
 * fields.
 */
using System.ComponentModel;

namespace CommonFrontEnd.Model
{
    public class BasketModel : INotifyPropertyChanged
    {
        /// <summary>
        /// Values stored in IsChange: ModeNoChange is 0, ModeAdd is 1, ModeUpd is 2 and
        /// ModePopulate is 3.
        /// </summary>
        public static int ModeAdd = 1;
        public static int ModeUpd = 2;
        public static int ModeNoChange = 0;
        public static int ModePopulate = 3;
        public event PropertyChangedEventHandler PropertyChanged;

        private void NotifyPropertyChanged(string propertyName = "")
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        public string UniqueIdentifier0
        {
            get => _UniqueIdentifier0;
            set
            {
                _UniqueIdentifier0 = value;
                NotifyPropertyChanged("UniqueIdentifier0");
            }
        }

        public string ScripName0
        {
            get => _ScripName0;
            set
            {
                _ScripName0 = value;
                NotifyPropertyChanged("ScripName0");
            }
        }

        public string Margin0
        {
            get => _Margin0;
            set
            {
                _Margin0 = value;
                // After the value is stored, a row in ModePopulate treats the write as loading and
                // resets IsChange to ModeNoChange. A row in ModeAdd stays added with Action 10,
                // and any other state becomes ModeUpd with Action 11. Setting Margin0 and then
                // IsAllow0 from ModePopulate leaves the row at ModeUpd with Action 11, because the
                // first setter already moved it to ModeNoChange.
                if (IsChange == ModePopulate)
                    IsChange = ModeNoChange;
                else if (IsChange == ModeAdd)
                {
                    IsChange = ModeAdd;
                    Action = 10;
                }
                else
                {
                    IsChange = ModeUpd;
                    Action = 11;
                }
                NotifyPropertyChanged("Margin0");
            }
        }


        public bool IsAllow0
        {
            get => _IsAllow0;
            set
            {
                _IsAllow0 = value;
                // Uses the same transitions as Margin0, so either property can be the first edit
                // that marks the row as added or updated. IsChange and Action raise their own
                // notifications before IsAllow0 announces itself.
                if (IsChange == ModePopulate)
                    IsChange = ModeNoChange;
                else if (IsChange == ModeAdd)
                {
                    IsChange = ModeAdd;
                    Action = 10;
                }
                else
                {
                    IsChange = ModeUpd;
                    Action = 11;
                }
                NotifyPropertyChanged("IsAllow0");
            }
        }

        public int IsChange
        {
            get => _IsChange;
            set
            {
                _IsChange = value;
                NotifyPropertyChanged("IsChange");
            }
        }
        public int Action
        {
            get => _Action;
            set
            {
                _Action = value;
                NotifyPropertyChanged("Action");
            }
        }
        public string ROWSTATE
        {
            get => _ROWSTATE;
            set
            {
                _ROWSTATE = value;
                NotifyPropertyChanged("ROWSTATE");
            }
        }

        private string _UniqueIdentifier0;
        private string _ScripName0;
        private string _Margin0;
        private bool _IsAllow0;
        private int _IsChange;
        private int _Action;
        private string _ROWSTATE;
    }

    public class BasketDetails
    {
        public string UniqueId;
        public string ScripName;
        public string Margin;
        public bool IsAllow;
        public string RowState;
        public int Action;
        public int IsChange;
    }
}

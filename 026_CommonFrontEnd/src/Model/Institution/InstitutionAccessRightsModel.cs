/*
 * Holds one access right as a name and a checked state, raising PropertyChanged on each assignment
 * so bound views stay current. GETInstance lazily creates one shared instance, though the implicit
 * public constructor still allows callers to make separate ones.
 */
using System;
using System.ComponentModel;

namespace CommonFrontEnd.Model.Institution
{
    public class InstitutionAccessRightsModel : INotifyPropertyChanged
    {
        #region Type [ InstitutionAccessRightsModel ]

        private static InstitutionAccessRightsModel instance;

        private bool lstInstRightIsChecked;

        private String rights;

        public static InstitutionAccessRightsModel GETInstance
        {
            get
            {
                // Created on the first read only; later reads return the same object, so its state
                // is shared by every user of GETInstance.
                if (instance == null )
                {
                    instance = new InstitutionAccessRightsModel();
                }
                return instance;
            }
        }

        public bool LstInstRightIsChecked
        {
            get { return lstInstRightIsChecked; }

            set
            {
                lstInstRightIsChecked = value;
                NotifyPropertyChanged(nameof(LstInstRightIsChecked));
            }
        }

        public string Rights
        {
            get { return rights; }
            set
            {
                rights = value;
                NotifyPropertyChanged(nameof(Rights));
            }
        }

        #region NotifyPropertyChanged [ InstitutionAccessRightsModel ]

        public event PropertyChangedEventHandler PropertyChanged;

        private void NotifyPropertyChanged(String propertyName = "")
        {
            // The event is null while nothing is subscribed, so raising it unchecked would throw;
            // both setters pass their own name, so the empty default is not used by them.
            if (this.PropertyChanged != null)
            {
                var e = new PropertyChangedEventArgs(propertyName);
                this.PropertyChanged(this, e);
            }
        }

        #endregion NotifyPropertyChanged

        #region NotifyStaticPropertyChanged [ InstitutionAccessRightsModel ]

        /// <summary>
        /// Starting with an empty delegate keeps the event non-null, so NotifyStaticPropertyChanged
        /// raises it without a check; the sender is null because no instance is involved.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }

        #endregion NotifyStaticPropertyChanged

        #endregion Type [ InstitutionAccessRightsModel ]
    }
}

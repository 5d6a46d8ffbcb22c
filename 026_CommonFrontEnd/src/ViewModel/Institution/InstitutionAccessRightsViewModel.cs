/*
 * Holds the state of the institution access-rights screen in static collections and turns the
 * rights the user checks into a bitmask request. LoadRightsList fills the master list,
 * InstitutionAccessRightsMemory. The first GetInstance call runs the constructor, which copies the
 * master rows into the display list and the temp list. On submit, RightsInitialize copies the
 * check states back onto the master rows and folds them into UserRightStatus, and
 * INSTAuthenticationProcessor receives the request. Clear rebuilds the display from the master
 * list, and Escape hides the window and returns focus.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Institution;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using CommonDataContext = MarketWatch.Shared.SessionData;
    public class InstitutionAccessRightsViewModel
    {
        /// <summary>
        /// Set when Escape is handled, to the first open InstitutionAccessRights window.
        /// </summary>
        public static InstitutionAccessRights objInstitutionAccessRights = null;
        public static InstitutionAccessRightsViewModel _getinstance;

        public static InstitutionAccessRightsViewModel GetInstance
        {
            get
            {
                // Created lazily and once, so the constructor's population runs only on the first
                // access; rows exist then only if LoadRightsList ran before it.
                if (_getinstance == null)
                {
                    _getinstance = new InstitutionAccessRightsViewModel();
                }
                // Runs on every access, not just on creation, so any caller of GetInstance also
                // clears the message on screen.
                ErrorMessage = string.Empty;
                return _getinstance;
            }
        }

        /// <summary>
        /// Master list that holds the submitted check state; being static, it keeps that state
        /// after the window is hidden.
        /// </summary>
        private static ObservableCollection<InstitutionAccessRightsModel> _InstitutionAccessRightsMemory = new ObservableCollection<InstitutionAccessRightsModel>();

        public static ObservableCollection<InstitutionAccessRightsModel> InstitutionAccessRightsMemory
        {
            get
            {
                return _InstitutionAccessRightsMemory;
            }
            set
            {
                _InstitutionAccessRightsMemory = value;
                NotifyStaticPropertyChanged(nameof(InstitutionAccessRightsMemory));
            }
        }

        /// <summary>
        /// Holds the very same row objects as lstDisplayInstRights, so a checkbox edited on a
        /// displayed row shows up here too.
        /// </summary>
        private static ObservableCollection<InstitutionAccessRightsModel> _lstCopyTempDisplayInstRights = new ObservableCollection<InstitutionAccessRightsModel>();

        public static ObservableCollection<InstitutionAccessRightsModel> lstCopyTempDisplayInstRights
        {
            get
            {
                return _lstCopyTempDisplayInstRights;
            }
            set
            {
                _lstCopyTempDisplayInstRights = value;
                NotifyStaticPropertyChanged(nameof(lstCopyTempDisplayInstRights));
            }
        }

        private static ObservableCollection<InstitutionAccessRightsModel> _lstDisplayInstRights = new ObservableCollection<InstitutionAccessRightsModel>();

        public static ObservableCollection<InstitutionAccessRightsModel> lstDisplayInstRights
        {
            get
            {
                return _lstDisplayInstRights;
            }
            set
            {
                _lstDisplayInstRights = value;
                NotifyStaticPropertyChanged(nameof(lstDisplayInstRights));
            }
        }

        public static string UserMappedRights;
        /// <summary>
        /// Bitmask of the checked rights, rebuilt by RightsInitialize and sent as the request's
        /// Rights.
        /// </summary>
        public int UserRightStatus = 0;

        #region PropertyChanged
        public event PropertyChangedEventHandler PropertyChanged;
        private void NotifyPropertyChanged(string propertyName = "")
        {
            if (this.PropertyChanged != null)
            {
                var e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
        #endregion

        #region StaticPropertyChanged
        /// <summary>
        /// Starts with an empty handler, so NotifyStaticPropertyChanged can raise the event with no
        /// null check even when nothing has subscribed.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = (_, __) => { };

        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }
        #endregion

        private static string _ErrorMessage;
        public static string ErrorMessage
        {
            get
            {
                return _ErrorMessage;
            }
            set
            {
                _ErrorMessage = value;
                NotifyStaticPropertyChanged(nameof(ErrorMessage));
            }
        }

        private static int _UserRights;
        public static int UserRights
        {
            get
            {
                return _UserRights;
            }
            set
            {
                _UserRights = value;
                NotifyStaticPropertyChanged(nameof(UserRights));
            }
        }

        private static string _ReasonMessage;
        public static string ReasonMessage
        {
            get
            {
                return _ReasonMessage;
            }
            set
            {
                _ReasonMessage = value;
                NotifyStaticPropertyChanged(nameof(ReasonMessage));
            }
        }


        public InstitutionAccessRightsViewModel()
        {
            PopulateDataInListForInstRights();
        }

        /// <summary>
        /// Appends without clearing, so a second call adds duplicate rows. A row's place in the
        /// master list sets its bit: with an empty list first, CANVIEWINSTLEVELLIMIT gets value 1
        /// and CANVIEWINSTTRADER gets value 2.
        /// </summary>
        public static void LoadRightsList()
        {
            string[] RightsDescList = { ETILiterals.CANVIEWINSTLEVELLIMIT, ETILiterals.CANVIEWINSTTRADER };
            for (int i = 0; i < RightsDescList.Length; i++)
            {
                InstitutionAccessRightsModel AML = new InstitutionAccessRightsModel();
                AML.Rights = RightsDescList[i];
                InstitutionAccessRightsMemory.Add(AML);
            }
        }
        private RelayCommand _CloseWindowOnEscCommand;
        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                return _CloseWindowOnEscCommand ?? (_CloseWindowOnEscCommand = new RelayCommand(x => this.CloseWindowOnClickOfEscapeKey()));
            }
        }
        private void CloseWindowOnClickOfEscapeKey()
        {
            ErrorMessage = string.Empty;
            objInstitutionAccessRights = Application.Current.Windows.OfType<InstitutionAccessRights>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(objInstitutionAccessRights);

            // Re-enables and activates the owner window so input goes back to it.
            if (objInstitutionAccessRights.Owner != null)
            {
                objInstitutionAccessRights.Owner.IsEnabled = true;
                objInstitutionAccessRights.Owner.Focus();
                objInstitutionAccessRights.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(objInstitutionAccessRights?.Name);

            // Hide, not Close, so the WPF window object stays alive.
            objInstitutionAccessRights?.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();

        }

        private RelayCommand _SubmitButton;
        public RelayCommand SubmitButton
        {
            get
            {
                return _SubmitButton ?? (_SubmitButton = new RelayCommand(x => OnClickOfSubmitButton()));
            }
        }

        public void OnClickOfSubmitButton()
        {
            ErrorMessage = string.Empty;
            // Must run before the request is built, because Rights reads the UserRightStatus it
            // computes.
            RightsInitialize();
            InstAdminUserRightsRequest request = new InstAdminUserRightsRequest
            {
                MessageType = (int)ETIMessageType.InstAdminUserRightsRequest,
                MessageTag = 0,
                RandomKey = 0,
                SourceMember = CommonDataContext.GETInstance.InstId,
                SourceTrader = CommonDataContext.GETInstance.DealerId,
                TargetMember = -1,
                TargetTrader = -1,
                LocalTimeStamp = string.Empty,
                InstId = CommonDataContext.GETInstance.InstId,
                DealerId = CommonDataContext.GETInstance.DealerId,
                Rights = UserRightStatus
            };
            INSTAuthenticationProcessor mInstAuthenticationProcessor = new INSTAuthenticationProcessor();
            mInstAuthenticationProcessor.ProcessInstAdminUserRightsRequest(request);
        }

        private RelayCommand _ClearScreen;
        public RelayCommand ClearScreen
        {
            get
            {
                return _ClearScreen ?? (_ClearScreen = new RelayCommand(x => OnClickOfClearScreen()));
            }
        }

        public void OnClickOfClearScreen()
        {
            // This local hides the static field of the same name; the repopulate runs only while
            // the window is open.
            InstitutionAccessRights objInstitutionAccessRights = System.Windows.Application.Current.Windows.OfType<InstitutionAccessRights>().FirstOrDefault();
            if (objInstitutionAccessRights != null)
            {
                ErrorMessage = string.Empty;
                // Builds fresh row objects from the master list, so checkbox changes not yet
                // submitted are lost.
                PopulateDataInListForInstRights();
            }
        }

        public void PopulateDataInListForInstRights()
        {
            lstDisplayInstRights.Clear();
            ErrorMessage = string.Empty;
            ReasonMessage = string.Empty;
            lstCopyTempDisplayInstRights.Clear();
            // Snapshot of the master rows to loop over; ToList copies the references, not the
            // rows.
            List<InstitutionAccessRightsModel> lstAppNodesDefferedCopy = InstitutionAccessRightsMemory.ToList();

            foreach (var item in lstAppNodesDefferedCopy)
            {
                // New row objects, so edits on screen leave the master rows alone until
                // RightsInitialize copies them back.
                InstitutionAccessRightsModel inst = new InstitutionAccessRightsModel();
                inst.Rights = item.Rights;
                inst.LstInstRightIsChecked = item.LstInstRightIsChecked;
                lstCopyTempDisplayInstRights.Add(inst);
                lstDisplayInstRights.Add(inst);
            }
        }

        public void RightsInitialize()
        {
            // The list holds the master rows themselves, so the assignment below updates
            // InstitutionAccessRightsMemory directly.
            var instRightdeffercpy = InstitutionAccessRightsMemory.ToList();
            foreach (var item in lstCopyTempDisplayInstRights)
            {
                foreach (var item2 in instRightdeffercpy)
                {
                    // Matched by Rights text; if the text appears twice in the master list, every
                    // matching row takes the same flag.
                    if (item2.Rights == item.Rights)
                    {
                        item2.LstInstRightIsChecked = item.LstInstRightIsChecked;
                    }
                }
            }

            UserRightStatus = 0;
            byte TStatus = 0;
            // Bit idx is set for each checked row at position idx. Rows [checked, unchecked] give
            // 1, [unchecked, checked] give 2, and both checked give 1 + 2 = 3.
            for (int idx = 0; idx < instRightdeffercpy.Count(); idx++)
            {
                if (instRightdeffercpy[idx].LstInstRightIsChecked == true)
                {
                    // Math.Pow returns a double, and Convert.ToByte turns it into the whole power
                    // of two that gets added.
                    TStatus = (byte)(TStatus + (Convert.ToByte(Math.Pow(2, idx))));
                }
            }
            UserRightStatus = Convert.ToInt32(TStatus);
        }


    }
}

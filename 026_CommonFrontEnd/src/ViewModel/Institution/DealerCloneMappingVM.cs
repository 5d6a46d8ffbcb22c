/*
 * Lets an institution user choose other dealers to map as clones of a source dealer and sends that
 * choice as a clone-mapping request. LoadDialog fills the static CloneDealerList from the main
 * view model's dealer memory and records the source dealer. Rows are checked one by one or through
 * a select-all flag. The submit command checks how many rows are checked, asks for confirmation,
 * builds a target string from each checked identifier and passes the request to an
 * INSTAuthenticationProcessor. The reply arrives through ReceiveCloneMappingResponse, which sets
 * ErrorMessage and may show a message box.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Institution;

#endregion

namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using INSTMemory = MarketWatch.Shared.SessionData;
    /// <summary>
    /// Most state is static, so every instance and the window share the list, title, error text,
    /// select-all flag and source dealer; GetInstance creates one instance lazily on first access.
    /// </summary>
    class DealerCloneMappingVM:DealerTraderModel
    {
        public static DealerCloneMapping mWindow = null;
        public const string SuspendedText = "Suspended";
        private static DealerCloneMappingVM _Instance;
        public static DealerCloneMappingVM GetInstance
        {
            get
            {
                if (_Instance == null)
                {
                    _Instance = new DealerCloneMappingVM();
                }
                return _Instance;
            }
        }
        private DealerCloneMappingModel _MySelectedItem;
        public DealerCloneMappingModel MySelectedItem
        {
            get
            {
                return _MySelectedItem;
            }
            set
            {
                _MySelectedItem = value;
                NotifyStaticPropertyChanged("MySelectedItem");
            }
        }


        private static ObservableCollection<DealerCloneMappingModel> _CloneDealerList = new ObservableCollection<DealerCloneMappingModel>();
        public static ObservableCollection<DealerCloneMappingModel> CloneDealerList     //Clone Details List
        {
            get
            {
                return _CloneDealerList;
            }
            set
            {
                _CloneDealerList = value;
                NotifyStaticPropertyChanged("CloneDealerList");
            }
        }
        private static string _AppTitle = string.Empty;
        public static string AppTitle
        {
            get { return _AppTitle; }
            set
            {
                _AppTitle = value;
                NotifyStaticPropertyChanged("AppTitle");
            }
        }
        private static bool _SelectAllIsChecked = false;
        public static bool SelectAllIsChecked
        {
            get { return _SelectAllIsChecked; }
            set
            {
                _SelectAllIsChecked = value;
                NotifyStaticPropertyChanged("SelectAllIsChecked");

            }
        }
        private bool _DealerIsChecked;
        public bool DealerIsChecked
        {
            get { return _DealerIsChecked; }
            set
            {
                _DealerIsChecked = value;
                NotifyPropertyChanged("DealerIsChecked");
            }
        }
        private static string _ErrorMessage;
        public static string ErrorMessage
        {
            get { return _ErrorMessage; }
            set
            {
                _ErrorMessage = value;
                NotifyStaticPropertyChanged("ErrorMessage");
            }
        }
        public string selectedTarget { get; set; }
        public static int selectedSource { get; set; }

        private RelayCommand _SubmitButton;
        public RelayCommand SubmitButton
        {
            get
            {
                return _SubmitButton ?? (_SubmitButton = new RelayCommand(x => isAllSelectedChecked()));
            }
        }
        private RelayCommand _CloseWindowOnEscCommand;
        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                return _CloseWindowOnEscCommand ?? (_CloseWindowOnEscCommand = new RelayCommand(x => CloseWindow()));
            }
        }

        private RelayCommand _SelectAllChckboxCommand;
        public RelayCommand SelectAllChckboxCommand
        {
            get { return _SelectAllChckboxCommand ?? (_SelectAllChckboxCommand = new RelayCommand(x=>SelectAllChckbox())); }
        }

        /// <summary>
        /// Starts with an empty delegate so it can be raised without a null check; static
        /// properties raise it with a null sender.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        /// <summary>
        /// Hides the inherited event, so listeners attached through a DealerTraderModel reference
        /// subscribe to the base event and never see what NotifyPropertyChanged raises here.
        /// </summary>
        public new event PropertyChangedEventHandler PropertyChanged;

        public void NotifyPropertyChanged(string propertyName = "")
        {
            // The local copy keeps the null check and the call on the same delegate if a handler
            // is removed in between.
            var handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }

        private void CloseWindow()
        {
            ErrorMessage = String.Empty;
            // Close ends the dialog, unlike the Hide used for broker limits; nothing happens if no
            // such window is open.
            var popUp = Application.Current.Windows.OfType<DealerCloneMapping>().FirstOrDefault();
            popUp?.Close();
        }
        public void LoadDialog(int dealerID)
        {
            ErrorMessage = String.Empty;
            SelectAllIsChecked = false;

            if (CloneDealerList != null)
            {
                CloneDealerList.Clear();
                // The list is refilled only on an institution terminal with dealers in memory;
                // otherwise it stays empty and selectedSource keeps its earlier value.
                if (INSTMemory.GETInstance.IsInstTerminal)
                {
                    if (MainWindowVM.GetInstance.DealerMemory != null && MainWindowVM.GetInstance.DealerMemory.Any())
                    {
                        // A dealer is offered only if all of these hold, with case ignored: its
                        // user type is not InstAdmin, its role with spaces removed is not
                        // FundManager (so "Fund Manager" is excluded too), its status is not the
                        // suspended text, and it is not the source dealer.
                        var validItems = from item in MainWindowVM.GetInstance.DealerMemory
                                         where item.Value.UserType.ToString().ToLower() != Enumerations.Role.InstAdmin.ToString().ToLower() && (item.Value.Role.ToLower().Replace(" ", "") != (Enumerations.Role.FundManager.ToString().ToLower()) && item.Value.UserStatusDescription.ToLower() != Resources.addUserpopup_Suspended.ToLower()) && item.Value.Identifier != dealerID
                                         select new
                                         {
                                             item.Key
                                         };
                        foreach (var itemTrader in validItems)
                        {
                            DealerCloneMappingModel myItem = new DealerCloneMappingModel();
                            myItem.Identifier = MainWindowVM.GetInstance.DealerMemory[itemTrader.Key].Identifier;
                            myItem.DealerName = MainWindowVM.GetInstance.DealerMemory[itemTrader.Key].DealerName;
                            myItem.DealerTraderId = MainWindowVM.GetInstance.DealerMemory[itemTrader.Key].DealerTraderId;
                            // For example, trader ID 1001 and name A give "1001", the hyphen
                            // resource, then "A".
                            myItem.DealerNameId = myItem.DealerTraderId + Resources.headerCMapping_Hyphen + myItem.DealerName;
                            CloneDealerList.Add(myItem);
                        }
                        selectedSource = dealerID;
                    }
                }
            }
        }

        /// <summary>
        /// Used For Functionality of selecting All Checkbox
        /// </summary>
        public void SelectAllChckbox()
        {
            // Sets every row to the select-all state, iterating over a copy of the list.
            if (SelectAllIsChecked)
                CloneDealerList.ToList().ForEach(x => x.DealerIsChecked = true);
            else
                CloneDealerList.ToList().ForEach(x => x.DealerIsChecked = false);
            
        }

        public void isAllSelectedChecked()
        {

            // When no row is checked, including when the list is empty, one warning is shown. When
            // 100 or more are checked, another is shown, so at most 99 targets can be sent.
            if (CloneDealerList.Where(x => x.DealerIsChecked == false).Count() == CloneDealerList.Count)
            {
                MessageBox.Show(Resources.cloneTradesWindow_selectClonesError2, Resources.MessageBox_Information, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            else if (CloneDealerList.Where(x => x.DealerIsChecked == true).Count() >= 100)
            {
                MessageBox.Show(Resources.cloneTradesWindow_selectClonesError, Resources.MessageBox_Information, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            else
            {

                MessageBoxResult boxResult = MessageBox.Show(Resources.cloneTradesWindow_selectClonesInformation, Resources.MessageBox_Information, MessageBoxButton.OKCancel, MessageBoxImage.Warning, MessageBoxResult.OK);
                if (boxResult == MessageBoxResult.OK)
                {
                    var result = (from item in CloneDealerList.ToList()
                                  where item.DealerIsChecked == true
                                  select item.Identifier.ToString()).ToList();

                    if (result != null)
                    {
                        foreach (var item in result)
                        {
                            // selectedTarget starts null, which concatenation treats as empty.
                            // Each identifier adds its last four characters and a separator, e.g.
                            // 12345678 and 90001234 give 5678, separator, 1234, separator.
                            selectedTarget = selectedTarget + item.Substring(item.Length - 4) + Resources.headerCMapping_Comma;
                        }
                    }
                    // The last character is dropped only when more than one row is checked, so a
                    // single target keeps its trailing separator.
                    if (CloneDealerList.Count(c => c.DealerIsChecked == true) > 1)
                    {
                        if (selectedTarget.EndsWith(Resources.headerCMapping_Comma))
                        {
                            selectedTarget = selectedTarget.Remove(selectedTarget.Length - 1);
                        }
                    }
                    RequestCloneMapping();
                }
                else if (boxResult == MessageBoxResult.Cancel)
                    return;
            }
        }
        private INSTAuthenticationProcessor processor = null;
        internal void RequestCloneMapping()
        {
            if (processor == null)
            {
                processor = new INSTAuthenticationProcessor();
            }


            // Target member and trader are fixed at -1 and RandomKey at 0. The chosen dealers
            // travel in TargetDealerID, and the source comes from the login session plus the
            // dealer recorded by LoadDialog.
            EInstituteDealerCloneMappingRequest clonemappingRequest = new EInstituteDealerCloneMappingRequest()
            {
                TargetMember =  -1,
                TargetTrader =  -1,
                SourceMember = INSTMemory.GETInstance.InstId,
                SourceTrader = INSTMemory.GETInstance.DealerId,
                RandomKey = 0,
                SourceDealerID = selectedSource,
                TargetDealerID = selectedTarget
            };
            processor.ProcessInstituteDealerCloneMappingRequest(clonemappingRequest);
            // Reset because isAllSelectedChecked appends to the existing value; without it the
            // next submit would resend these targets.
            selectedTarget = string.Empty;
        }

        internal void ReceiveCloneMappingResponse(EInstituteDealerCloneMappingResponse mappingResponse)
        {
            // Code 0 only puts the reply text in ErrorMessage. Any other code shows the message
            // box, and only positive codes also update ErrorMessage, so a negative code keeps the
            // earlier text.
            if (mappingResponse.ReplyCode == 0)
            {
                ErrorMessage = mappingResponse.ReplyText;
            }
            else
            {

                if (mappingResponse.ReplyCode > 0)
                    ErrorMessage = mappingResponse.ReplyText;
                MessageBox.Show(Resources.cloneTradesWindow_successMessage, Resources.DailogBox_Confirmation, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
        }

        public void SetCaptionText(int UserId, string DealerName)
        {
            // For example, user 42 and name B give the caption resource, "42", the hyphen
            // resource, then "B".
            AppTitle = String.Format(Resources.cloneTradesWindow_OwnerCaption + UserId.ToString() + Resources.headerCMapping_Hyphen + DealerName);
        }
    }
}

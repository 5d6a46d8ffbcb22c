/*
 * Lets an institution terminal read and save four broker limits through one shared view model
 * bound to the limit management window. Saving checks and parses the four text fields and sends
 * them with message tag 0. InstituteRequestBrokerLimits sends zeros with tag 1 to ask for the
 * current values. Both go through SendRequest to a new INSTAuthenticationProcessor, and
 * ProcessLimitManagementResponse uses the returned tag to decide whether to fill the fields or
 * only show the reply text in ReplyBox.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Institution;
using System;
using System.Data.Common;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel.Institution
{
    internal class LimitManagementVM : BaseViewModel
    {
        #region PrivateVariables

        /// <summary>
        /// Created on the first GetInstance read; with the constructor private this is the only way
        /// to get the view model, so field values outlive a closed window.
        /// </summary>
        private static LimitManagementVM _getinstance;
        RelayCommand _SaveLimitsBtn, _CloseWindowsOnEscape;
        /// <summary>
        /// Limits are held as text for binding; only SaveBtnClick turns them into ints.
        /// </summary>
        string _defaultInstBroker, _dailyInstBroker, _defaultNonInstBroker, _dailyNonInstBroker, _replyBox;
        INSTAuthenticationProcessor InstituteBrokerLimitsRequest = null;
        static LimitManagementView mWindow;
        #endregion

        #region Properties

        public static LimitManagementVM GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new LimitManagementVM();
                }
                return _getinstance;
            }
        }

        public RelayCommand SaveLimitsBtn
        {
            get { return _SaveLimitsBtn ?? (_SaveLimitsBtn = new RelayCommand(e => SaveBtnClick())); }
        }

        public RelayCommand CloseWindowsOnEscape
        {
            get { return _CloseWindowsOnEscape ?? (_CloseWindowsOnEscape = new RelayCommand(e => CloseWindowsOnEscape_Click(e))); }
        }

        public string DefaultInstBroker
        {
            get
            {
                return _defaultInstBroker;
            }
            set
            {
                _defaultInstBroker = value;
                NotifyPropertyChanged("DefaultInstBroker");
            }
        }

        public string DailyInstBroker
        {
            get
            {
                return _dailyInstBroker;
            }
            set
            {
                _dailyInstBroker = value;
                NotifyPropertyChanged("DailyInstBroker");
            }
        }

        public string DefaultNonInstBroker
        {
            get
            {
                return _defaultNonInstBroker;
            }
            set
            {
                _defaultNonInstBroker = value;
                NotifyPropertyChanged("DefaultNonInstBroker");
            }
        }

        public string DailyNonInstBroker
        {
            get
            {
                return _dailyNonInstBroker;
            }
            set
            {
                _dailyNonInstBroker = value;
                NotifyPropertyChanged("DailyNonInstBroker");
            }
        }

        public string ReplyBox
        {
            get
            {
                return _replyBox;
            }
            set
            {
                _replyBox = value;
                NotifyPropertyChanged("ReplyBox");
            }
        }

        #endregion

        #region Methods

        private LimitManagementVM()
        {

        }

        public void CloseWindowsOnEscape_Click(object e)
        {
            // Finds the first open LimitManagementView among the application's windows and closes
            // it; with none open, only the reply text is cleared. The limit fields keep their
            // values.
            mWindow = Application.Current.Windows.OfType<LimitManagementView>().FirstOrDefault();
            mWindow?.Close();
            ReplyBox = string.Empty;
        }

        /// <summary>
        /// All four limits must be filled; text that is not a whole number or exceeds the int
        /// range is rejected with the same message.
        /// </summary>
        void SaveBtnClick()
        {
            if ((string.IsNullOrEmpty(DefaultInstBroker) || string.IsNullOrEmpty(DailyNonInstBroker) || string.IsNullOrEmpty(DefaultNonInstBroker) || string.IsNullOrEmpty(DailyInstBroker)))
            {
                ReplyBox = "Please Enter Valid Values";
            }
            else
            {
                // On a terminal that is not an institution terminal, a filled form does nothing
                // and the reply text stays as it was.
                if (UtilityLoginDetails.GETInstance.IsInstTerminal)
                {
                    int dailyInst, dailyNonInst, defaultInst, defaultNonInst;
                    // The || chain stops parsing at the first failure, and the message shown is
                    // the same as for an empty field.
                    if (!int.TryParse(DailyInstBroker, out dailyInst) || !int.TryParse(DailyNonInstBroker, out dailyNonInst)
                        || !int.TryParse(DefaultInstBroker, out defaultInst) || !int.TryParse(DefaultNonInstBroker, out defaultNonInst))
                    {
                        ReplyBox = "Please Enter Valid Values";
                        return;
                    }
                    LimitManagementModel Obj = new LimitManagementModel();
                    Obj.DailyInstBroker = dailyInst;
                    Obj.DailyNonInstBroker = dailyNonInst;
                    Obj.DefaultInstBroker = defaultInst;
                    Obj.DefaultNonInstBroker = defaultNonInst;
                    // Tag 0 marks a save, so its response only shows the reply text.
                    SendRequest(Obj, 0);
                }
            }
        }

        /// <summary>
        /// Asks for the current limits: the values sent are all 0, and tag 1 tells
        /// ProcessLimitManagementResponse to copy the returned limits into the fields.
        /// </summary>
        public void InstituteRequestBrokerLimits()
        {
            if (UtilityLoginDetails.GETInstance.IsInstTerminal)
            {
                LimitManagementModel Obj = new LimitManagementModel();
                Obj.DailyInstBroker = 0;
                Obj.DailyNonInstBroker = 0;
                Obj.DefaultInstBroker = 0;
                Obj.DefaultNonInstBroker = 0;
                SendRequest(Obj, 1);
            }
        }

        void SendRequest(LimitManagementModel Obj, uint MsgTag)
        {
            EInstituteBrokerLimitsRequest Request = new EInstituteBrokerLimitsRequest();
            // Target member and trader are both -1 and the source is the logged-in institution and
            // dealer; the tag passed in is what the response handler switches on.
            Request.MessageType = 4027;
            Request.MessageTag = MsgTag;
            Request.TargetMember = -1;
            Request.TargetTrader = -1;
            Request.SourceMember = UtilityLoginDetails.GETInstance.InstId;
            Request.SourceTrader = UtilityLoginDetails.GETInstance.DealerId;
            Request.RandomKey = 0;
            Request.DailyInstBroker = Obj.DailyInstBroker;
            Request.DailyNonInstBroker = Obj.DailyNonInstBroker;
            Request.DefaultInstBroker = Obj.DefaultInstBroker;
            Request.DefaultNonInstBroker = Obj.DefaultNonInstBroker;
            // A new processor is created for each request and kept in the field, replacing the
            // previous one.
            InstituteBrokerLimitsRequest = new INSTAuthenticationProcessor();
            InstituteBrokerLimitsRequest.ProcessEInstituteBrokerLimitsRequest(Request);
        }

        public void ProcessLimitManagementResponse(EInstituteBrokerLimitsResponse BrokerLimitsResponse)
        {
            if (BrokerLimitsResponse != null)
            {
                // Tag 1 answers a fetch: with ReplyCode 0 the four limits are written back as text
                // and any old message is cleared, otherwise only the reply text is shown. Tag 0
                // and any other tag only show the reply text, and a null response changes nothing.
                switch (BrokerLimitsResponse.MessageTag)
                {
                    case 0:
                        ReplyBox = BrokerLimitsResponse.ReplyText;
                        break;
                    case 1:
                        if (BrokerLimitsResponse.ReplyCode == 0)
                        {
                            DefaultInstBroker = BrokerLimitsResponse.DefaultInstBroker.ToString();
                            DefaultNonInstBroker = BrokerLimitsResponse.DefaultNonInstBroker.ToString();
                            DailyInstBroker = BrokerLimitsResponse.DailyInstBroker.ToString();
                            DailyNonInstBroker = BrokerLimitsResponse.DailyNonInstBroker.ToString();
                            ReplyBox = string.Empty;
                        }
                        else
                        {
                            ReplyBox = BrokerLimitsResponse.ReplyText;
                        }
                        break;
                    default:
                        ReplyBox = BrokerLimitsResponse.ReplyText;
                        break;
                }
            }
        }

        #endregion
    }
}

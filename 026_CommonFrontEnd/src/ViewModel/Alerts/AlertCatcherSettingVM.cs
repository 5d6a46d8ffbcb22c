/*
 * View model for the alert-catcher settings window. It edits three kinds of alert rules: large
 * value/quantity thresholds per group or market-watch profile, HighLow options per group, and
 * per-scrip price or percentage bands. Each kind lives in a static ObservableCollection shown in a
 * grid, while editor properties mirror one row, and the add methods validate those fields and
 * upsert a row keyed by group, profile or scrip id. Rules are read at construction from the alerts
 * INI file and from a CSV file, and Apply_Alerts_Method writes them back. SetAlertMemory copies
 * the rules, scaled and converted, into the SubscribeAlertMemory dictionaries. Many setters call
 * populate methods that reach into the open AlertCatcherSetting window's grids, so the order in
 * which properties are assigned matters.
 */
using BroadcastMaster;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Alerts;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Alerts;
using Microsoft.Win32;
using SubscribeList;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using WFOpenFile = System.Windows.Forms.OpenFileDialog;
namespace CommonFrontEnd.ViewModel.Alerts
{
    /// <summary>
    /// Holds the editor state for all three alert panels plus the Modify/Apply mode flags. The
    /// setters cascade: choosing a group, profile, scrip or grid row reloads the editor fields from
    /// the matching collection entry. Checkbox setters also enable or disable dependent controls.
    /// </summary>
    public class AlertCatcherSettingVM : INotifyPropertyChanged
    {
        #region private variables

        /// <summary>
        /// Enables the value/quantity editor. It is kept as the inverse of DisableAlertCheck and is
        /// also switched by Apply_Alerts_Method when entering or leaving modify mode.
        /// </summary>
        private bool _isValQtyEnable;
        private bool _btnDisableAlertEnable;
        private bool _ValQtyDisableAlertCheck;
        /// <summary>
        /// Static mirror of SoundAlertCheck. The SoundAlertCheck setter keeps it equal to the
        /// instance flag, so static code can read the setting without holding this view model.
        /// </summary>
        public static bool VolQtySoundAlert;
        private bool _ValQtySoundAlertCheck;
        private bool _GroupAlertCheck;
        private bool _ValQtyGroupCheck;
        private string _ValQtyGroupBoxVisible;
        private bool _ValQtyMktWatchCheck;
        private string _ValQtyMktWatchBoxVisible;
        private string _ValQtyGroupSelectedValQty;
        private string _ValQtyScripProfComboSelectedItem;
        private long _Values;
        private string _Valuestr;
        private long _Qty;
        private string _Qtystr;
        /// <summary>
        /// Any and Both are mutually exclusive alert modes for a value/quantity rule. Every
        /// populate and reset path sets one true and the other false, starting from Any.
        /// </summary>
        private bool _isAnyChecked = true;
        private bool _isBothChecked = false;
        /// <summary>
        /// Static so that the rule list is shared by every instance and by static members such as
        /// Save_CustomScripAlert_Method. Each constructor call replaces it with a fresh collection.
        /// </summary>
        private static ObservableCollection<LargeValueQtyModel> _LargeValQtyAlertCollection;
        private LargeValueQtyModel _SelectedValQtyItem;

        /// <summary>
        /// HighLow panel state. The two isChgPer flags enable the percentage-change checkbox and
        /// its value box, and they are derived from HighLowCheck, HighLowPerChgCheck, the disable
        /// flag and modify mode.
        /// </summary>
        private bool _isHighLowEnable;
        private string _is52wkVisibled;
        private bool _HighLowDisableAlertCheck;
        private string _HighLowGroupSelectedItem;
        private bool _HighLowCheck;
        private bool _isChgPerEnv;
        private bool _HighLowPerChgCheck;
        private bool _isChgPerValEnv;
        private string _HighLowPerChg;
        private bool _HighLow52WkCheck;
        private bool _UpperLowerCheck;

        private HighLowAlertModel _SelectedHighLowItem;
        private static ObservableCollection<HighLowAlertModel> _AlertSettHighLowCollection;

        /// <summary>
        /// Enables the scrip-alert editor. It is true only between pressing Modify and pressing
        /// Apply.
        /// </summary>
        private bool _isCustomScripEnable;

        private string _ScripSelected;
        private bool _PriceCheck;
        private bool _PercentageCheck;
        private string _NegativePercentageLabel;
        private string _PositivePercentageLabel;
        private string _LessThanContent;
        private string _MoreThanContent;
        private double _ScripLowerRange;
        private double _ScripHigherRange;
        private string _ScripLowerRangeStr;
        private string _ScripHigherRangeStr;
        private bool _AlertHistoryBtnEnable;
        /// <summary>
        /// Static mirror of SoundScripAlertCheck. It is updated by that property's setter in the
        /// same way VolQtySoundAlert follows SoundAlertCheck.
        /// </summary>
        public static bool LtpSoundAlert;
        private bool _ScripSoundAlertCheck;

        private ScripAlertModel _SelectedScripItem;
        private static ObservableCollection<ScripAlertModel> _AlertSettScripAlertCollection;

        private bool _Enable4L6LCheck;
        /// <summary>
        /// Backing field for the static EnableOrderEntryCheck property. Despite its name it holds
        /// only the order-entry flag that is read from and written to the INI file.
        /// </summary>
        private static bool _isSelectAllCheckBoxChecked;
        private bool _isModifySelected;
        private bool _btnDisableAlertCheckForHighLowEnable;

        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Raises PropertyChanged for one property of this instance, and only when at least one
        /// handler is subscribed. An empty name follows the usual WPF meaning of "all properties
        /// changed".
        /// </summary>
        private void NotifyPropertyChanged(string a = "")
        {
            var changed = PropertyChanged;
            if (changed != null)
            {
                var e = new PropertyChangedEventArgs(a);
                PropertyChanged(this, e);
            }
        }

        /// <summary>
        /// Initialised with an empty lambda, so NotifyStaticPropertyChanged can invoke it without a
        /// null check. WPF binds to static properties through an event of this name and signature.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = (sender, e) => { };
        /// <summary>
        /// Method which notify the property changed.
        /// </summary>
        /// <param name="propertyName">Property name.</param>
        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }
        #endregion

        #region Commands

        private RelayCommand _AddUpd_ValQty;
        /// <summary>
        /// Gets the Setting page commmand
        /// </summary>
        public RelayCommand AddUpd_ValQty
        {
            get
            {
                // Created on first access and then cached, so every binding to this property
                // receives the same RelayCommand instance.
                return _AddUpd_ValQty ?? (_AddUpd_ValQty = new RelayCommand(AddUpd_ValQty_Method));
            }
        }

        /// <summary>
        /// Bound to the enabled state of the value/quantity editor. DisableAlertCheck sets it to
        /// the inverse of the disable flag, and Apply_Alerts_Method toggles it only while the alert
        /// is not disabled.
        /// </summary>
        public bool isValQtyEnable
        {
            get
            {
                return _isValQtyEnable;
            }
            set
            {
                _isValQtyEnable = value;
                NotifyPropertyChanged(nameof(isValQtyEnable));
            }
        }

        private RelayCommand _Delete_ValQty;
        /// <summary>
        /// Gets the Setting page commmand
        /// </summary>
        public RelayCommand Delete_ValQty
        {
            get
            {
                // The command parameter is discarded; the delete always acts on
                // SelectedValQtyItem.
                return _Delete_ValQty ?? (_Delete_ValQty = new RelayCommand(obj => Delete_ValQty_Method()));
            }
        }

        /// <summary>
        /// Enables the value/quantity disable checkbox. Apply_Alerts_Method turns it on when
        /// entering modify mode and off when applying.
        /// </summary>
        public bool BtnDisableAlertEnable
        {
            get
            {
                return _btnDisableAlertEnable;
            }
            set
            {
                _btnDisableAlertEnable = value;
                NotifyPropertyChanged(nameof(BtnDisableAlertEnable));
            }
        }

        /// <summary>
        /// Disable flag for value/quantity alerts. It is loaded from the INI file, pushed to shared
        /// memory by SetAlertMemory and written back on Apply.
        /// </summary>
        public bool DisableAlertCheck
        {
            get
            {
                return _ValQtyDisableAlertCheck;
            }
            set
            {
                _ValQtyDisableAlertCheck = value;
                NotifyPropertyChanged(nameof(DisableAlertCheck));
                // Keeps the editor enabled state as the opposite of the disable flag. Loading a
                // true value from the INI file therefore also locks the editor.
                isValQtyEnable = !(value);
            }
        }

        public bool SoundAlertCheck
        {
            get
            {
                return _ValQtySoundAlertCheck;
            }
            set
            {
                _ValQtySoundAlertCheck = value;
                NotifyPropertyChanged(nameof(SoundAlertCheck));
                // Copies the flag into the static VolQtySoundAlert so that both always hold the
                // same value.
                VolQtySoundAlert = value;
            }
        }

        /// <summary>
        /// Stored in shared memory under CommonConstants.MARKETWATCHCONFIG1 by SetAlertMemory and
        /// in the INI file under ENABLEGROUPS by Apply_Alerts_Method.
        /// </summary>
        public bool GroupAlertCheck
        {
            get
            {
                return _GroupAlertCheck;
            }
            set
            {
                _GroupAlertCheck = value;
                NotifyPropertyChanged(nameof(GroupAlertCheck));
            }
        }

        /// <summary>
        /// Selecting group mode shows the group combo, hides the market-watch combo and reloads the
        /// editor from the rule of the currently chosen group.
        /// </summary>
        public bool ValQtyGroupCheck
        {
            get
            {
                return _ValQtyGroupCheck;
            }
            set
            {
                _ValQtyGroupCheck = value;
                if (value)
                {
                    GroupBoxVisible = CommonConstants.VISIBLE;
                    MktWatchBoxVisible = CommonConstants.HIDDEN;
                    // Reload happens only on a true value; clearing the flag leaves the visibility
                    // and the editor fields as they are.
                    PopulateValQtyData(true);
                }
                NotifyPropertyChanged(nameof(ValQtyGroupCheck));
            }
        }

        /// <summary>
        /// Holds a visibility string, either CommonConstants.VISIBLE or HIDDEN, rather than a bool,
        /// so the view can bind it to Visibility.
        /// </summary>
        public string GroupBoxVisible
        {
            get
            {
                return _ValQtyGroupBoxVisible;
            }
            set
            {
                _ValQtyGroupBoxVisible = value;
                NotifyPropertyChanged(nameof(GroupBoxVisible));
            }
        }

        /// <summary>
        /// Counterpart of ValQtyGroupCheck: it shows the market-watch profile combo and reloads the
        /// editor from the rule stored for the selected profile.
        /// </summary>
        public bool ValQtyMktWatchCheck
        {
            get
            {
                return _ValQtyMktWatchCheck;
            }
            set
            {
                _ValQtyMktWatchCheck = value;
                if (value)
                {
                    MktWatchBoxVisible = CommonConstants.VISIBLE;
                    GroupBoxVisible = CommonConstants.HIDDEN;
                    PopulateValQtyData(false);
                }
                NotifyPropertyChanged(nameof(ValQtyMktWatchCheck));
            }
        }

        public string MktWatchBoxVisible
        {
            get
            {
                return _ValQtyMktWatchBoxVisible;
            }
            set
            {
                _ValQtyMktWatchBoxVisible = value;
                NotifyPropertyChanged(nameof(MktWatchBoxVisible));
            }
        }

        /// <summary>
        /// There is no equality check, so assigning the same group again still reloads the editor.
        /// The constructor relies on this after the rules have been loaded.
        /// </summary>
        public string GroupSelectedValQty
        {
            get
            {
                return _ValQtyGroupSelectedValQty;
            }
            set
            {
                _ValQtyGroupSelectedValQty = value;
                // The editor is reloaded before the change notification is raised, so bound
                // controls see the new group together with its values.
                PopulateValQtyData(value, true);
                NotifyPropertyChanged(nameof(GroupSelectedValQty));
            }
        }

        /// <summary>
        /// The selected market-watch profile. Changing it reloads the editor from the rule of that
        /// profile whose IsSelectedGroup flag is false.
        /// </summary>
        public string AlertScripProfComboSelectedItem
        {
            get
            {
                return _ValQtyScripProfComboSelectedItem;
            }
            set
            {
                _ValQtyScripProfComboSelectedItem = value;
                PopulateValQtyData(value, false);
                NotifyPropertyChanged(nameof(AlertScripProfComboSelectedItem));
            }
        }

        /// <summary>
        /// Parsed numeric form of Valuestr. AddUpd_ValQty_Method fills it from the string, and the
        /// populate methods fill it from a stored rule.
        /// </summary>
        public long Values
        {
            get
            {
                return _Values;
            }
            set
            {
                _Values = value;
                NotifyPropertyChanged(nameof(Values));
            }
        }

        /// <summary>
        /// Text form of the value threshold. AddUpd_ValQty_Method validates and parses this string,
        /// not Values.
        /// </summary>
        public string Valuestr
        {
            get
            {
                return _Valuestr;
            }
            set
            {
                _Valuestr = value;
                NotifyPropertyChanged(nameof(Valuestr));
            }
        }

        public long Qty
        {
            get
            {
                return _Qty;
            }
            set
            {
                _Qty = value;
                NotifyPropertyChanged(nameof(Qty));
            }
        }

        public string Qtystr
        {
            get
            {
                return _Qtystr;
            }
            set
            {
                _Qtystr = value;
                NotifyPropertyChanged(nameof(Qtystr));
            }
        }

        /// <summary>
        /// True when either threshold alone may trigger. AddUpd_ValQty_Method then requires at
        /// least one of the two fields.
        /// </summary>
        public bool isAnyChecked
        {
            get
            {
                return _isAnyChecked;
            }
            set
            {
                _isAnyChecked = value;
                NotifyPropertyChanged(nameof(isAnyChecked));
            }
        }

        /// <summary>
        /// True when both thresholds are required. AddUpd_ValQty_Method then requires both fields
        /// and stores the row with BothAlert set.
        /// </summary>
        public bool isBothChecked
        {
            get
            {
                return _isBothChecked;
            }
            set
            {
                _isBothChecked = value;
                NotifyPropertyChanged(nameof(isBothChecked));
            }
        }

        /// <summary>
        /// Shared list of value/quantity rules. Group rows are unique per group name, and
        /// AddUpd_ValQty_Method keeps at most one market-watch row.
        /// </summary>
        public static ObservableCollection<LargeValueQtyModel> LargeValQtyAlertCollection
        {
            get { return _LargeValQtyAlertCollection; }
            set
            {
                _LargeValQtyAlertCollection = value;
                NotifyStaticPropertyChanged(nameof(LargeValQtyAlertCollection));
            }
        }

        /// <summary>
        /// Selecting a grid row loads it into the editor; this switches the group/market-watch mode
        /// and the combo to match the row.
        /// </summary>
        public LargeValueQtyModel SelectedValQtyItem
        {
            get { return _SelectedValQtyItem; }
            set
            {
                _SelectedValQtyItem = value;
                NotifyPropertyChanged(nameof(SelectedValQtyItem));
                PopulateValQtyData(value);
            }
        }

        /// <summary>
        /// Enables the HighLow editor. DisableAlertCheckForHighLow keeps it as its own inverse.
        /// </summary>
        public bool isHighLowEnable
        {
            get
            {
                return _isHighLowEnable;
            }
            set
            {
                _isHighLowEnable = value;
                NotifyPropertyChanged(nameof(isHighLowEnable));
            }
        }

        /// <summary>
        /// Visibility string for the 52-week option. It is set by HideShow52WkForGroup whenever a
        /// HighLow group is shown.
        /// </summary>
        public string is52wkVisibled
        {
            get
            {
                return _is52wkVisibled;
            }
            set
            {
                _is52wkVisibled = value;
                NotifyPropertyChanged(nameof(is52wkVisibled));
            }
        }

        /// <summary>
        /// Disable flag for HighLow alerts. Besides the editor enable, it recomputes the two
        /// percentage-change enable flags from the current checkboxes.
        /// </summary>
        public bool DisableAlertCheckForHighLow
        {
            get
            {
                return _HighLowDisableAlertCheck;
            }
            set
            {
                _HighLowDisableAlertCheck = value;
                NotifyPropertyChanged(nameof(DisableAlertCheckForHighLow));
                // Like DisableAlertCheck, a disabled alert locks the whole HighLow editor.
                isHighLowEnable = !(value);

                // The change checkbox is enabled only when HighLowCheck is ticked and the alert is
                // not disabled. Unlike the HighLowCheck setter, this path does not look at
                // isModifySelected.
                if (HighLowCheck && !DisableAlertCheckForHighLow)
                {
                    isChgPerEnv = true;

                    if (HighLowCheck && !DisableAlertCheckForHighLow && HighLowPerChgCheck)
                        isChgPerValEnv = true;
                    else
                        isChgPerValEnv = false;
                }
                else
                {
                    // In both branches the value box ends up enabled only when HighLowCheck and
                    // HighLowPerChgCheck are ticked and the alert is not disabled, so here it
                    // always becomes false.
                    isChgPerEnv = false;

                    if (HighLowCheck && !DisableAlertCheckForHighLow && HighLowPerChgCheck)
                        isChgPerValEnv = true;
                    else
                        isChgPerValEnv = false;
                }
            }
        }

        /// <summary>
        /// Reloads the HighLow editor from the rule of the chosen group, or clears it when the
        /// group has no rule.
        /// </summary>
        public string GroupSelectedHighLow
        {
            get
            {
                return _HighLowGroupSelectedItem;
            }
            set
            {
                _HighLowGroupSelectedItem = value;
                PopulateHighLowData(value);
                NotifyPropertyChanged(nameof(GroupSelectedHighLow));
            }
        }

        /// <summary>
        /// Unless modify mode is on and the alert is enabled, any assignment clears
        /// HighLowPerChgCheck. That setter in turn clears HighLowPerChg, so callers must set
        /// HighLowCheck before the dependent fields.
        /// </summary>
        public bool HighLowCheck
        {
            get
            {
                return _HighLowCheck;
            }
            set
            {
                _HighLowCheck = value;
                // Example: in modify mode with the alert enabled, ticking the box enables the
                // change checkbox. Outside modify mode even a true value clears the dependent
                // fields.
                if (value && isModifySelected && !DisableAlertCheckForHighLow) isChgPerEnv = true;
                else
                {
                    isChgPerEnv = false;
                    // Clearing this cascades: HighLowPerChgCheck false sets HighLowPerChg to an
                    // empty string.
                    HighLowPerChgCheck = false;
                }
                NotifyPropertyChanged(nameof(HighLowCheck));
            }
        }

        public bool isChgPerEnv
        {
            get
            {
                return _isChgPerEnv;
            }
            set
            {
                _isChgPerEnv = value;
                NotifyPropertyChanged(nameof(isChgPerEnv));
            }
        }

        /// <summary>
        /// Mirrors the HighLowCheck rule one level down. Unless modify mode is on and the alert is
        /// enabled, the value box is disabled and HighLowPerChg is emptied.
        /// </summary>
        public bool HighLowPerChgCheck
        {
            get
            {
                return _HighLowPerChgCheck;
            }
            set
            {
                _HighLowPerChgCheck = value;
                if (value && isModifySelected && !DisableAlertCheckForHighLow) isChgPerValEnv = true;
                else
                {
                    isChgPerValEnv = false;
                    // This is why PopulateHighLowData assigns HighLowPerChg after
                    // HighLowPerChgCheck; in the other order the stored value would be wiped.
                    HighLowPerChg = string.Empty;
                }
                NotifyPropertyChanged(nameof(HighLowPerChgCheck));
            }
        }

        public bool isChgPerValEnv
        {
            get
            {
                return _isChgPerValEnv;
            }
            set
            {
                _isChgPerValEnv = value;
                NotifyPropertyChanged(nameof(isChgPerValEnv));
            }
        }

        /// <summary>
        /// The percentage-change text. AddUpd_HighLow_Method reformats it with CommonConstants.PTWO
        /// before storing it, and stores CommonConstants.MARKETWATCHCONFIG instead when the change
        /// option is unchecked.
        /// </summary>
        public string HighLowPerChg
        {
            get
            {
                return _HighLowPerChg;
            }
            set
            {
                _HighLowPerChg = value;
                NotifyPropertyChanged(nameof(HighLowPerChg));
            }
        }

        public bool HighLow52WkCheck
        {
            get
            {
                return _HighLow52WkCheck;
            }
            set
            {
                _HighLow52WkCheck = value;
                NotifyPropertyChanged(nameof(HighLow52WkCheck));
            }
        }

        public bool UpperLowerCheck
        {
            get
            {
                return _UpperLowerCheck;
            }
            set
            {
                _UpperLowerCheck = value;
                NotifyPropertyChanged(nameof(UpperLowerCheck));
            }
        }

        /// <summary>
        /// Selecting a row calls the model overload of PopulateHighLowData. That overload sets
        /// GroupSelectedHighLow, which runs the string overload first, and then overwrites the
        /// fields from the row.
        /// </summary>
        public HighLowAlertModel SelectedHighLowItem
        {
            get { return _SelectedHighLowItem; }
            set
            {
                _SelectedHighLowItem = value;
                PopulateHighLowData(value);
                NotifyPropertyChanged(nameof(SelectedHighLowItem));
            }
        }

        /// <summary>
        /// Shared list of HighLow rules. AddUpd_HighLow_Method keeps at most one row per group.
        /// </summary>
        public static ObservableCollection<HighLowAlertModel> AlertSettHighLowCollection
        {
            get { return _AlertSettHighLowCollection; }
            set
            {
                _AlertSettHighLowCollection = value;
                NotifyStaticPropertyChanged(nameof(AlertSettHighLowCollection));
            }
        }

        /// <summary>
        /// Enables the scrip-alert editor. It is set only by Apply_Alerts_Method, on entering and
        /// on leaving modify mode.
        /// </summary>
        public bool isCustomScripEnable
        {
            get
            {
                return _isCustomScripEnable;
            }
            set
            {
                _isCustomScripEnable = value;
                NotifyPropertyChanged(nameof(isCustomScripEnable));
            }
        }

        /// <summary>
        /// Changing the scrip reloads the range editor from that scrip's rule. Without a rule it
        /// switches to percentage mode with placeholder values.
        /// </summary>
        public string ScripSelected
        {
            get
            {
                return _ScripSelected;
            }
            set
            {
                _ScripSelected = value;
                PopulateScripAlertData(value);
                NotifyPropertyChanged(nameof(ScripSelected));
            }
        }

        /// <summary>
        /// Switching to price mode relabels the range fields and shows the stored prices of the
        /// current scrip's rule, if there is one. A false assignment changes nothing beyond the
        /// flag.
        /// </summary>
        public bool PriceCheck
        {
            get
            {
                return _PriceCheck;
            }
            set
            {
                _PriceCheck = value;
                NotifyPropertyChanged(nameof(PriceCheck));
                if (value)
                {
                    NegativePercentageLabel = CommonConstants.HIDDEN;
                    PositivePercentageLabel = CommonConstants.HIDDEN;
                    LessThanContent = Properties.Resources.TRIGGER_IF_BELOW;
                    MoreThanContent = Properties.Resources.TRIGGER_IF_ABOVE;
                    // Runs after the labels are set. With no rule for ScripSelected the range
                    // fields keep their previous text.
                    PopulateScripDataForPriceCheck();
                }

            }
        }

        /// <summary>
        /// Switching to percentage mode shows the percentage labels and loads the stored
        /// percentages of the current scrip. A false assignment only records the flag.
        /// </summary>
        public bool PercentageCheck
        {
            get
            {
                return _PercentageCheck;
            }
            set
            {
                _PercentageCheck = value;
                NotifyPropertyChanged(nameof(PercentageCheck));
                if (value)
                {
                    NegativePercentageLabel = CommonConstants.VISIBLE;
                    PositivePercentageLabel = CommonConstants.VISIBLE;
                    LessThanContent = Properties.Resources.TRIGGER_IF_BELOW_LTP;
                    MoreThanContent = Properties.Resources.TRIGGER_IF_ABOVE_LTP;
                    PopulateScripDataForPercentageCheck();
                }
            }
        }

        /// <summary>
        /// Visibility string for the minus label beside the lower range. It is shown in percentage
        /// mode and hidden in price mode.
        /// </summary>
        public string NegativePercentageLabel
        {
            get
            {
                return _NegativePercentageLabel;
            }
            set
            {
                _NegativePercentageLabel = value;
                NotifyPropertyChanged(nameof(NegativePercentageLabel));
            }
        }

        public string PositivePercentageLabel
        {
            get
            {
                return _PositivePercentageLabel;
            }
            set
            {
                _PositivePercentageLabel = value;
                NotifyPropertyChanged(nameof(PositivePercentageLabel));
            }
        }

        public string LessThanContent
        {
            get
            {
                return _LessThanContent;
            }
            set
            {
                _LessThanContent = value;
                NotifyPropertyChanged(nameof(LessThanContent));
            }
        }

        public string MoreThanContent
        {
            get
            {
                return _MoreThanContent;
            }
            set
            {
                _MoreThanContent = value;
                NotifyPropertyChanged(nameof(MoreThanContent));
            }
        }

        /// <summary>
        /// Parsed lower bound. Depending on PriceCheck it holds a price in display units, such as
        /// 101.25, or a percentage, such as 2.5.
        /// </summary>
        public double LowerRange
        {
            get
            {
                return _ScripLowerRange;
            }
            set
            {
                _ScripLowerRange = value;
                NotifyPropertyChanged(nameof(LowerRange));
            }
        }

        public double HigherRange
        {
            get
            {
                return _ScripHigherRange;
            }
            set
            {
                _ScripHigherRange = value;
                NotifyPropertyChanged(nameof(HigherRange));
            }
        }

        /// <summary>
        /// Text of the lower bound that AddUpd_ScripAlert_Method validates and parses. An empty
        /// string means no lower bound, and that side is stored as zero.
        /// </summary>
        public string LowerRangeStr
        {
            get
            {
                return _ScripLowerRangeStr;
            }
            set
            {
                _ScripLowerRangeStr = value;
                NotifyPropertyChanged(nameof(LowerRangeStr));
            }
        }

        public string HigherRangeStr
        {
            get
            {
                return _ScripHigherRangeStr;
            }
            set
            {
                _ScripHigherRangeStr = value;
                NotifyPropertyChanged(nameof(HigherRangeStr));
            }
        }

        /// <summary>
        /// Disabled while AlertHistory_Show runs and re-enabled in its finally block; the
        /// constructor sets it true.
        /// </summary>
        public bool AlertHistoryBtnEnable
        {
            get
            {
                return _AlertHistoryBtnEnable;
            }
            set
            {
                _AlertHistoryBtnEnable = value;
                NotifyPropertyChanged(nameof(AlertHistoryBtnEnable));
            }
        }

        /// <summary>
        /// Sound flag for scrip alerts. It is mirrored into the static LtpSoundAlert and saved
        /// under the CUSTOMSCRIP section of the INI file.
        /// </summary>
        public bool SoundScripAlertCheck
        {
            get
            {
                return _ScripSoundAlertCheck;
            }
            set
            {
                _ScripSoundAlertCheck = value;
                NotifyPropertyChanged(nameof(SoundScripAlertCheck));
                LtpSoundAlert = value;
            }
        }

        /// <summary>
        /// Before the editor is filled, percentage rows for the same scrip have their trigger
        /// prices recomputed from the current previous close, so the grid shows up-to-date prices.
        /// </summary>
        public ScripAlertModel SelectedScripItem
        {
            get { return _SelectedScripItem; }
            set
            {
                _SelectedScripItem = value;
                if (value != null)
                    RefreshScripAlertPrices(_SelectedScripItem.ScripId);
                NotifyPropertyChanged(nameof(SelectedScripItem));
                // A null selection reaches the model overload of PopulateScripAlertData, which
                // then does nothing.
                PopulateScripAlertData(value);
            }
        }

        public static ObservableCollection<ScripAlertModel> AlertSettScripAlertCollection
        {
            get { return _AlertSettScripAlertCollection; }
            set
            {
                _AlertSettScripAlertCollection = value;
                NotifyStaticPropertyChanged(nameof(AlertSettScripAlertCollection));
            }
        }

        /// <summary>
        /// Every assignment is persisted at once: the INI key under ENABLELM and the shared-memory
        /// flag. Loading the value in Load_Alerts_Method therefore also writes it back.
        /// </summary>
        public bool Enable4L6LCheck
        {
            get
            {
                return _Enable4L6LCheck;
            }
            set
            {
                _Enable4L6LCheck = value;
                TitleBarHelperClass.WritePrivateProfileString(CommonConstants.ENABLELM, CommonConstants.ENABLE4L6LKEY, value.ToString(), MainWindowVM.AlertsINIPath.ToString());
                // TryAdd inserts only a missing key, so the indexer assignment that follows is
                // what overwrites an existing entry.
                SubscribeAlertMemory.objAlertCatcherSet.TryAdd(CommonConstants.ENABLELM4L6L1, value);
                SubscribeAlertMemory.objAlertCatcherSet[CommonConstants.ENABLELM4L6L1] = value;
                NotifyPropertyChanged(nameof(Enable4L6LCheck));
            }
        }

        /// <summary>
        /// Static, and saved to the INI file on every assignment, like Enable4L6LCheck. It is not
        /// pushed into shared memory.
        /// </summary>
        public static bool EnableOrderEntryCheck
        {
            get
            {
                return _isSelectAllCheckBoxChecked;
            }
            set
            {
                _isSelectAllCheckBoxChecked = value;
                TitleBarHelperClass.WritePrivateProfileString(CommonConstants.ENABLELM, CommonConstants.ENABLEORDERENTRYKEY, value.ToString(), MainWindowVM.AlertsINIPath.ToString());
                NotifyStaticPropertyChanged(nameof(EnableOrderEntryCheck));
            }
        }

        /// <summary>
        /// True between pressing Modify and pressing Apply. The HighLow checkbox setters use it to
        /// decide whether dependent controls may be enabled.
        /// </summary>
        public bool isModifySelected
        {
            get
            {
                return _isModifySelected;
            }
            set
            {
                _isModifySelected = value;
                NotifyPropertyChanged(nameof(isModifySelected));
            }
        }

        /// <summary>
        /// Enables the HighLow disable checkbox in modify mode only.
        /// </summary>
        public bool BtnDisableAlertCheckForHighLowEnable
        {
            get
            {
                return _btnDisableAlertCheckForHighLowEnable;
            }
            set
            {
                _btnDisableAlertCheckForHighLowEnable = value;
                NotifyPropertyChanged(nameof(BtnDisableAlertCheckForHighLowEnable));
            }
        }

        private RelayCommand _AddUpd_HighLow;
        /// <summary>
        /// Gets the Setting page commmand
        /// </summary>

        public RelayCommand AddUpd_HighLow
        {
            get
            {
                // Same lazy, cached construction as the other commands. The handler receives the
                // command parameter but does not use it.
                return _AddUpd_HighLow ?? (_AddUpd_HighLow = new RelayCommand(AddUpd_HighLow_Method));
            }
        }

        private RelayCommand _Delete_HighLow;
        /// <summary>
        /// Gets the Setting page commmand
        /// </summary>

        public RelayCommand Delete_HighLow
        {
            get
            {
                return _Delete_HighLow ?? (_Delete_HighLow = new RelayCommand(obj => Delete_HighLow_Method()));
            }
        }

        private RelayCommand _AddUpd_ScripAlert;
        /// <summary>
        /// Gets the Setting page commmand
        /// </summary>

        public RelayCommand AddUpd_ScripAlert
        {
            get
            {
                return _AddUpd_ScripAlert ?? (_AddUpd_ScripAlert = new RelayCommand(AddUpd_ScripAlert_Method));
            }
        }

        private RelayCommand _Delete_ScripAlert;

        public RelayCommand Delete_ScripAlert
        {
            get
            {
                return _Delete_ScripAlert ?? (_Delete_ScripAlert = new RelayCommand(obj => Delete_ScripAlert_Method()));
            }
        }

        private RelayCommand _saveAlerts;

        public RelayCommand SaveAlerts
        {
            get
            {
                // The manual save path: it shows a file dialog and reports when there is nothing
                // to save. The constructor and other callers use AutoFile true for the fixed file.
                return _saveAlerts ?? (_saveAlerts = new RelayCommand(obj => Save_CustomScripAlert_Method(false)));
            }
        }

        private RelayCommand _loadAlerts;

        public RelayCommand LoadAlerts
        {
            get
            {
                // The manual load path: it asks for confirmation and shows an open-file dialog
                // before replacing all scrip rules.
                return _loadAlerts ?? (_loadAlerts = new RelayCommand(obj => Load_CustomScripAlert_Method(false)));
            }
        }

        private RelayCommand _CloseFundTransferWindow;
        /// <summary>
        /// Bound to Escape. The window is hidden rather than closed, see CloseWindow.
        /// </summary>
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                return _CloseFundTransferWindow ?? (_CloseFundTransferWindow = new RelayCommand(CloseWindowsOnEscape_Method));
            }
        }

        private RelayCommand _Apply_Alerts;
        public RelayCommand Apply_Alerts
        {
            get
            {
                // One command serves both modes; Apply_Alerts_Method decides from the button text
                // whether to enter modify mode or to apply and save.
                return _Apply_Alerts ?? (_Apply_Alerts = new RelayCommand(obj => Apply_Alerts_Method()));
            }
        }

        private RelayCommand _DataGridDoubleClick;
        public RelayCommand DataGridDoubleClick_ScripAlert
        {
            get
            {
                // Double-clicking a scrip-alert row opens the best-five view for that scrip.
                return _DataGridDoubleClick ?? (_DataGridDoubleClick = new RelayCommand(obj => ScripAlertDataGridDoubleClick()));
            }
        }

        /// <summary>
        /// Caption of the second button. It starts as MODIFY_VALUE, becomes the Cancel resource in
        /// modify mode and is restored on Apply.
        /// </summary>
        private string _btnModifyApplyContent2 = Properties.Resources.MODIFY_VALUE;
        public string btnModifyApplyContent2
        {
            get
            {
                return _btnModifyApplyContent2;
            }
            set
            {
                _btnModifyApplyContent2 = value;
                NotifyPropertyChanged(nameof(btnModifyApplyContent2));
            }
        }

        /// <summary>
        /// Caption of the Modify/Apply button. Apply_Alerts_Method compares it with
        /// Properties.Resources.ModifyContent to choose the mode, so it must keep exactly one of
        /// those two resource strings.
        /// </summary>
        private string _btnModifyApplyContent = Properties.Resources.ModifyContent;
        public string btnModifyApplyContent
        {
            get
            {
                return _btnModifyApplyContent;
            }
            set
            {
                _btnModifyApplyContent = value;
                NotifyPropertyChanged(nameof(btnModifyApplyContent));
            }
        }

        private RelayCommand _fontSelect;
        public RelayCommand FontSelect
        {
            get
            {
                // Runs the static FontSelection, which applies to the grids of the AlertCatcher
                // window rather than to this settings window.
                return _fontSelect ?? (_fontSelect = new RelayCommand(obj => FontSelection()));
            }
        }

        private RelayCommand _alertHistorySave;
        public RelayCommand AlertHistorySave
        {
            get
            {
                // Exports the alert history file through a save dialog.
                return _alertHistorySave ?? (_alertHistorySave = new RelayCommand(obj => AlertHistory_Show()));
            }
        }

        /// <summary>
        /// Names of the market-watch profile files found on disk. Load_Alerts_Method keeps a saved
        /// market-watch rule only if its name is in this list.
        /// </summary>
        private ObservableCollection<string> _AlertScripProfilingCombo;
        public ObservableCollection<string> AlertScripProfilingCombo
        {
            get { return _AlertScripProfilingCombo; }
            set
            {
                _AlertScripProfilingCombo = value;
                NotifyPropertyChanged(nameof(AlertScripProfilingCombo));
            }
        }

        /// <summary>
        /// Group names from MasterSharedMemory.GroupWiseLimitDict, deduplicated and sorted. It is a
        /// plain List, so later changes raise no collection notifications.
        /// </summary>
        private List<string> _AlertSettComboGroup;
        public List<string> AlertSettComboGroup
        {
            get
            {
                return _AlertSettComboGroup;
            }
            set
            {
                _AlertSettComboGroup = value;
                NotifyPropertyChanged(nameof(AlertSettComboGroup));
            }
        }

        /// <summary>
        /// Scrip ids shown in the scrip combo, filled once by DisplayScripDropDown.
        /// </summary>
        private List<string> _AlertSettComboScrip;
        public List<string> AlertSettComboScrip
        {
            get
            {
                return _AlertSettComboScrip;
            }
            set
            {
                _AlertSettComboScrip = value;
                NotifyPropertyChanged(nameof(AlertSettComboScrip));
            }
        }

        #endregion

        /// <summary>
        /// The construction order matters. The profile list must exist before rules are loaded,
        /// because market-watch rules are filtered by it. The group list must exist because the
        /// loader reads one set of INI keys per group.
        /// </summary>
        public AlertCatcherSettingVM()
        {
            // The collections are created before anything else because the dropdown setters below
            // already call populate methods that iterate them.
            LargeValQtyAlertCollection = new ObservableCollection<LargeValueQtyModel>();
            AlertSettHighLowCollection = new ObservableCollection<HighLowAlertModel>();
            AlertSettScripAlertCollection = new ObservableCollection<ScripAlertModel>();
            AlertScripProfilingCombo = new ObservableCollection<string>();
            AlertSettComboGroup = new List<string>();
            AlertSettComboScrip = new List<string>();

            // Selecting the first profile here already calls PopulateValQtyData, which needs the
            // AlertCatcherSetting window to be open.
            PopulatingScripProfilingDropDown();

            // Throws when GroupWiseLimitDict is empty, because the first group is indexed
            // directly.
            DisplayGroupDropDown();

            // When the user INI file is missing, it is seeded from the file at the
            // CommonConstants.ALERTCATCHERCONFIG path if that exists. Otherwise loading simply
            // finds no keys.
            if (!File.Exists(MainWindowVM.AlertsINIPath.ToString()))
            {

                // The DirectoryInfo is used only for its full path string, which names a file and
                // is checked with File.Exists.
                DirectoryInfo AltCatcherDirectory = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonConstants.ALERTCATCHERCONFIG)));
                if (File.Exists(AltCatcherDirectory.ToString()))
                    File.Copy(AltCatcherDirectory.ToString(), MainWindowVM.AlertsINIPath.ToString(), true);

            }

            // Reads every INI-backed rule and flag into the collections and editor properties.
            Load_Alerts_Method();
            ValQtyGroupCheck = true;
            // The groups were already selected in DisplayGroupDropDown, but that ran before
            // loading, when the collections were empty. Reassigning them refreshes the editors
            // from the loaded rules.
            GroupSelectedValQty = AlertSettComboGroup[0];
            GroupSelectedHighLow = AlertSettComboGroup[0];

            // Puts the scrip editor into percentage mode. The range strings are cleared
            // immediately afterwards because no scrip is selected yet.
            PercentageCheck = true;
            LowerRangeStr = string.Empty;
            HigherRangeStr = string.Empty;

            // Silent load of the fixed scrip-alert CSV file; it returns without a message when the
            // file does not exist.
            Load_CustomScripAlert_Method(true);

            // Runs after the CSV load so that the first scrip's rule, if any, appears in the
            // editor.
            DisplayScripDropDown();

            // Publishes all loaded rules to shared memory without waiting for the user to press
            // Apply.
            SetAlertMemory();

            AlertHistoryBtnEnable = true;
        }

        private void CloseWindowsOnEscape_Method(object obj)
        {
            CloseWindow();
        }

        /// <summary>
        /// Looks up the settings window through Application.Current.Windows. It saves the window
        /// location, re-enables and focuses the owner, unregisters the window and hides it.
        /// </summary>
        private void CloseWindow()
        {
            Window window = Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(window);
            // The owner is re-enabled here, which implies it was disabled while this window was
            // shown.
            if (window.Owner != null)
            {
                window.Owner.IsEnabled = true;
                window.Owner.Focus();
                window.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(window?.Name);
            // Hidden rather than closed, so the same window and view model can be shown again
            // without reloading the settings.
            window?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Lists the profile files in the market-watch config folder that match
        /// CommonConstants.PROFSEARCHEXTENSION and adds their names, without extension, to the
        /// combo. The first one is selected.
        /// </summary>
        public void PopulatingScripProfilingDropDown()
        {
            try
            {
                AlertScripProfilingCombo.Clear();
                string filter = CommonConstants.PROFSEARCHEXTENSION;
                DirectoryInfo dirMarketWatch = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonConstants.MARKETWATCHCONFIG)));
                // Directory.EnumerateFiles throws when the folder is missing; the catch below logs
                // the error and leaves the combo empty.
                IEnumerable<string> AllProfiles = Directory.EnumerateFiles(dirMarketWatch.ToString(), filter).Select(a => Path.GetFileNameWithoutExtension(a));
                foreach (string Profile in AllProfiles)
                    AlertScripProfilingCombo.Add(Profile);

                // Selecting the first profile runs PopulateValQtyData for it through the property
                // setter.
                if (AlertScripProfilingCombo.Count > 0)
                    AlertScripProfComboSelectedItem = AlertScripProfilingCombo[0];
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        private void AddUpd_ValQty_Method(object obj)
        {
            AddUpd_ValQty_Method();
        }

        /// <summary>
        /// Validates the editor fields, builds a new rule and upserts it by group name or
        /// market-watch profile. It then selects and scrolls to that row in the grid. Each
        /// validation failure shows a message box and returns without changing the collection.
        /// </summary>
        private void AddUpd_ValQty_Method()
        {
            LargeValueQtyModel alertValqty = new LargeValueQtyModel();
            // Market-watch mode needs a selected profile; group mode does not check for a null
            // group here.
            if (!ValQtyGroupCheck && AlertScripProfComboSelectedItem == null)
            {
                MessageBox.Show(Properties.Resources.ERR_SELECT_GROUPS, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                return;
            }
            // Any mode: at least one of the two fields must hold text. A field equal to
            // CommonConstants.COLUMN_RESET_GRID_LAYOUT counts as empty in every check below.
            if (isAnyChecked)
            {
                if (string.IsNullOrEmpty(Valuestr) && string.IsNullOrEmpty(Qtystr))
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUEQTY_FEILD, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (Valuestr == CommonConstants.COLUMN_RESET_GRID_LAYOUT && Qtystr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUEQTY_FEILD, Properties.Resources.ERROR, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (string.IsNullOrEmpty(Valuestr) && Qtystr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUEQTY_FEILD, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (Valuestr == CommonConstants.COLUMN_RESET_GRID_LAYOUT && string.IsNullOrEmpty(Qtystr))
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUEQTY_FEILD, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
            }
            // Both mode: the combined check comes first, then the value field, then the quantity
            // field, so the message names the first missing field.
            if (isBothChecked)
            {
                if (string.IsNullOrEmpty(Valuestr) && string.IsNullOrEmpty(Qtystr))
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUEQTY_FEILD_BOTH, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (Valuestr == CommonConstants.COLUMN_RESET_GRID_LAYOUT && Qtystr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUEQTY_FEILD_BOTH, Properties.Resources.ERROR, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (string.IsNullOrEmpty(Valuestr) && Qtystr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUEQTY_FEILD_BOTH, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (Valuestr == CommonConstants.COLUMN_RESET_GRID_LAYOUT && string.IsNullOrEmpty(Qtystr))
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUEQTY_FEILD_BOTH, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (string.IsNullOrEmpty(Valuestr))
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUE_FEILD_BOTH, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (Valuestr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.ERR_VALUE_FEILD_BOTH, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (string.IsNullOrEmpty(Qtystr))
                {
                    MessageBox.Show(Properties.Resources.ERR_QTY_FEILD_BOTH, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (Qtystr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.ERR_QTY_FEILD_BOTH, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
            }
            // Empty fields become zero. For example, Any mode with value "500" and an empty
            // quantity stores ValuesForGroup 500 and QtyForGroup 0.
            alertValqty = new LargeValueQtyModel();
            if (!string.IsNullOrEmpty(Qtystr))
                Qty = Convert.ToInt64(Qtystr);
            else
                Qty = 0;

            if (!string.IsNullOrEmpty(Valuestr))
                Values = Convert.ToInt64(Valuestr);
            else
                Values = 0;

            // The rule stores the parsed numbers. Values and Qty were just set from the strings,
            // so the editor and the rule agree.
            alertValqty.ValuesForGroup = Values;
            alertValqty.QtyForGroup = Qty;
            if (isBothChecked)
            {
                alertValqty.BothAlert = true;
                alertValqty.AlertTypeForLargeValQty = Properties.Resources.AT_BOTH;
            }
            else
            {
                alertValqty.BothAlert = false;
                alertValqty.AlertTypeForLargeValQty = Properties.Resources.AT_ANY;
            }
            // IsSelectedGroup tells group rules from market-watch rules. The same name can appear
            // once of each kind, so both the name and the flag identify a row.
            if (ValQtyGroupCheck)
            {
                alertValqty.GroupForLargeValueAndQty = GroupSelectedValQty;
                alertValqty.IsSelectedGroup = true;
            }
            else
            {
                alertValqty.GroupForLargeValueAndQty = AlertScripProfComboSelectedItem;
                alertValqty.IsSelectedGroup = false;
            }
            // The scan stops at the first row that decides the outcome, so the collection keeps
            // one row per group and at most one market-watch row.
            bool isExisting = false;
            for (int lv = 0; lv < LargeValQtyAlertCollection.Count; lv++)
            {
                // Existing group row: it is replaced only when the new rule is also a group rule
                // with the same name.
                if (LargeValQtyAlertCollection[lv].IsSelectedGroup)
                {
                    if (LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty == alertValqty.GroupForLargeValueAndQty)
                    {
                        if (LargeValQtyAlertCollection[lv].IsSelectedGroup == alertValqty.IsSelectedGroup)
                        {
                            isExisting = true;
                            LargeValQtyAlertCollection[lv] = alertValqty;
                            break;
                        }
                    }
                }
                else
                {
                    // Existing market-watch row: a new market-watch rule with the same profile
                    // replaces it. A different profile replaces it only if the user confirms.
                    if (LargeValQtyAlertCollection[lv].IsSelectedGroup == alertValqty.IsSelectedGroup)
                    {
                        if (LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty == alertValqty.GroupForLargeValueAndQty)
                        {
                            LargeValQtyAlertCollection[lv] = alertValqty;
                        }
                        else
                        {
                            if (MessageBoxResult.Yes == MessageBox.Show(Properties.Resources.ALERTS_UPDATEMW, Properties.Resources.ALERT_SETTINGS, MessageBoxButton.YesNo))
                                LargeValQtyAlertCollection[lv] = alertValqty;
                        }

                        // Set even when the user answers No, so a second market-watch row is never
                        // appended.
                        isExisting = true;
                        break;
                    }
                }
            }
            if (!isExisting)
                LargeValQtyAlertCollection.Add(alertValqty);

            if (LargeValQtyAlertCollection != null && LargeValQtyAlertCollection.Count > 0)
            {
                int index = 0;
                // Finds the row that now holds the rule. It is -1 only when the user declined
                // replacing the market-watch row and no row with the new profile exists.
                index = LargeValQtyAlertCollection.IndexOf(LargeValQtyAlertCollection.Where(n => n.GroupForLargeValueAndQty == alertValqty.GroupForLargeValueAndQty && n.IsSelectedGroup == alertValqty.IsSelectedGroup).FirstOrDefault());
                if (index >= 0)
                {
                    DataGrid dataGrid = null;
                    // Reaches into the view's grid directly; this works only while an
                    // AlertCatcherSetting window exists.
                    dataGrid = Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingValQty;
                    Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingValQty.UnselectAll();
                    // Clearing the selection first makes the following assignment register as a
                    // change even when the same row was selected before.
                    dataGrid.SelectedItem = null;
                    dataGrid.SelectedItem = LargeValQtyAlertCollection[index];
                    dataGrid.ScrollIntoView(LargeValQtyAlertCollection[index]);
                    dataGrid.Focus();
                }
            }
        }

        /// <summary>
        /// Removes the selected value/quantity rule. If the editor was showing that rule, the
        /// editor is reset to empty fields in Any mode.
        /// </summary>
        public void Delete_ValQty_Method()
        {
            if (SelectedValQtyItem == null)
            {
                MessageBox.Show(Properties.Resources.ERR_ALERT_SELECT, Properties.Resources.WARNING_MSG, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            else
            {
                if (SelectedValQtyItem != null)
                {
                    string selectedGroup = SelectedValQtyItem.GroupForLargeValueAndQty;
                    bool IsSelected = SelectedValQtyItem.IsSelectedGroup;
                    LargeValQtyAlertCollection.Remove(SelectedValQtyItem);
                    // Both the name and the kind must match the editor's current selection,
                    // because a group and a profile may share a name.
                    if ((IsSelected && selectedGroup == GroupSelectedValQty) || (!IsSelected && selectedGroup == AlertScripProfComboSelectedItem))
                    {
                        Values = 0;
                        Qty = 0;
                        Valuestr = string.Empty;
                        Qtystr = string.Empty;
                        isBothChecked = false;
                        isAnyChecked = true;
                    }
                }

            }
        }

        //Checks if the isGroup is selected in Groups or MarketWatch Profiles, then display.
        public void PopulateValQtyData(bool IsGroupSelected)
        {
            // Chooses the group or profile name from the combo of the requested kind. It then
            // copies the matching rule into the editor, or resets the editor when no rule matches
            // or nothing is selected.
            string ddValue;
            if (IsGroupSelected)
                ddValue = GroupSelectedValQty;
            else
                ddValue = AlertScripProfComboSelectedItem;
            if (ddValue != null)
            {
                // Clearing the grid selection keeps the highlighted row from disagreeing with the
                // freshly loaded editor values.
                Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingValQty.UnselectAll();
                bool isGrpSelected = false;
                for (int lv = 0; lv < LargeValQtyAlertCollection.Count; lv++)
                {
                    // Matching needs both the name and the kind, since a group and a profile may
                    // share a name.
                    if (LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty == ddValue && LargeValQtyAlertCollection[lv].IsSelectedGroup == IsGroupSelected)
                    {
                        isGrpSelected = true;
                        Values = LargeValQtyAlertCollection[lv].ValuesForGroup;
                        Qty = LargeValQtyAlertCollection[lv].QtyForGroup;
                        Valuestr = Values.ToString();
                        Qtystr = Qty.ToString();
                        if (LargeValQtyAlertCollection[lv].BothAlert)
                        {
                            isBothChecked = true;
                            isAnyChecked = false;
                        }
                        else
                        {
                            isBothChecked = false;
                            isAnyChecked = true;
                        }
                        break;
                    }
                }
                // No rule for this name: the editor shows blanks in Any mode, ready for a new
                // entry.
                if (!isGrpSelected)
                {
                    Values = 0;
                    Qty = 0;
                    Valuestr = string.Empty;
                    Qtystr = string.Empty;
                    isBothChecked = false;
                    isAnyChecked = true;
                }
            }
            else
            {
                // A null combo value, such as a profile list with no files, gives the same reset
                // as a name without a rule.
                Values = 0;
                Qty = 0;
                Valuestr = string.Empty;
                Qtystr = string.Empty;
                isBothChecked = false;
                isAnyChecked = true;
            }
        }

        /// <summary>
        /// Same lookup as the bool overload, but for an explicit name. A null name changes nothing
        /// and does not clear the grid selection.
        /// </summary>
        public void PopulateValQtyData(string Group, bool IsGroupSelected)
        {
            if (Group != null)
            {
                Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingValQty.UnselectAll();
                bool isGrpSelected = false;
                for (int lv = 0; lv < LargeValQtyAlertCollection.Count; lv++)
                {
                    // The first matching row wins and the loop stops; upserts keep at most one
                    // match anyway.
                    if (LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty == Group && LargeValQtyAlertCollection[lv].IsSelectedGroup == IsGroupSelected)
                    {
                        isGrpSelected = true;
                        Values = LargeValQtyAlertCollection[lv].ValuesForGroup;
                        Qty = LargeValQtyAlertCollection[lv].QtyForGroup;
                        Valuestr = Values.ToString();
                        Qtystr = Qty.ToString();
                        if (LargeValQtyAlertCollection[lv].BothAlert)
                        {
                            isBothChecked = true;
                            isAnyChecked = false;
                        }
                        else
                        {
                            isBothChecked = false;
                            isAnyChecked = true;
                        }
                        break;
                    }
                }

                if (!isGrpSelected)
                {
                    Values = 0;
                    Qty = 0;
                    Valuestr = string.Empty;
                    Qtystr = string.Empty;
                    isBothChecked = false;
                    isAnyChecked = true;
                }
            }
        }

        /// <summary>
        /// Loads a grid row into the editor. Setting the mode flag and the combo triggers the other
        /// overloads, and this method then overwrites the fields from the row itself.
        /// </summary>
        public void PopulateValQtyData(LargeValueQtyModel alertValueModel)
        {
            if (alertValueModel != null)
            {
                // Assigning the mode flag reloads from the currently selected combo entry;
                // assigning the combo afterwards reloads for the row's own name.
                if (alertValueModel.IsSelectedGroup)
                {
                    ValQtyGroupCheck = true;
                    GroupSelectedValQty = alertValueModel.GroupForLargeValueAndQty;
                }
                else
                {
                    ValQtyMktWatchCheck = true;
                    AlertScripProfComboSelectedItem = alertValueModel.GroupForLargeValueAndQty;
                }
                // Writes the row values last, so they win over anything the cascading setters
                // loaded.
                Values = alertValueModel.ValuesForGroup;
                Qty = alertValueModel.QtyForGroup;
                Valuestr = Values.ToString();
                Qtystr = Qty.ToString();
                if (alertValueModel.BothAlert)
                {
                    isBothChecked = true;
                    isAnyChecked = false;
                }
                else
                {
                    isBothChecked = false;
                    isAnyChecked = true;
                }
            }
        }

        /// <summary>
        /// Appends any missing group from GroupWiseLimitDict, sorts the list and selects the first
        /// group in both the value/quantity and the HighLow editors.
        /// </summary>
        public void DisplayGroupDropDown()
        {
            // ToList takes a snapshot of the keys before iterating.
            foreach (string item in MasterSharedMemory.GroupWiseLimitDict.Keys.ToList())
            {
                if (!AlertSettComboGroup.Contains(item))
                    AlertSettComboGroup.Add(item);
            }
            // List.Sort uses the default string comparer, so the first group is the alphabetically
            // smallest key.
            AlertSettComboGroup.Sort();
            // Throws ArgumentOutOfRangeException when the dictionary had no keys.
            GroupSelectedValQty = AlertSettComboGroup[0];
            GroupSelectedHighLow = AlertSettComboGroup[0];
        }

        /// <summary>
        /// Builds a HighLow rule for the selected group from the checkboxes, validates the
        /// percentage-change text when that option is on, and upserts the rule by group name. Flags
        /// are stored as the YESNO_YES and YESNO_NO strings, not as bools.
        /// </summary>
        private void AddUpd_HighLow_Method(object obj)
        {
            HighLowAlertModel alertHighLow = new HighLowAlertModel();
            alertHighLow.Group = GroupSelectedHighLow;
            // The rule records the raw checkbox states; SetAlertMemory converts them back to bools
            // by comparing with YESNO_YES.
            alertHighLow.HighLow = HighLowCheck ? CommonConstants.YESNO_YES : CommonConstants.YESNO_NO;
            alertHighLow.HighLowPerChgCheckValue = HighLowPerChgCheck ? CommonConstants.YESNO_YES : CommonConstants.YESNO_NO;

            // The change value is checked only when its checkbox is ticked; otherwise it is
            // replaced by CommonConstants.MARKETWATCHCONFIG further down.
            if (HighLowPerChgCheck)
            {
                // Placeholder-like texts and empty input are rejected before any numeric
                // conversion is attempted.
                if (HighLowPerChg == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.CHGTXT, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (HighLowPerChg == CommonConstants.MARKETWATCHCONFIG)
                {
                    MessageBox.Show(Properties.Resources.CHGTXT, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (string.IsNullOrEmpty(Convert.ToString(HighLowPerChg)))
                {
                    MessageBox.Show(Properties.Resources.CHGTXT, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                // Any text that does not both start and end with CommonConstants.PSELECT is
                // normalised through decimal formatting with CommonConstants.PTWO. Non-numeric
                // text makes Convert.ToDecimal throw here.
                if (!HighLowPerChg.StartsWith(CommonConstants.PSELECT) || !HighLowPerChg.EndsWith(CommonConstants.PSELECT))
                {
                    HighLowPerChg = string.Format(CommonConstants.PTWO, Convert.ToDecimal(HighLowPerChg));
                }
                // These checks see the normalised text, so they compare against the formatted form
                // of the number.
                if (HighLowPerChg == CommonConstants.STRING_ZERO)
                {
                    MessageBox.Show(Properties.Resources.CHGTXT, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (HighLowPerChg == CommonConstants.DECIMAL_POINT)
                {
                    MessageBox.Show(Properties.Resources.CHGTXT, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (!string.IsNullOrEmpty(Convert.ToString(HighLowPerChg)))
                {
                    // Rejects text that both starts and ends with CommonConstants.PMINUS, then the
                    // same for PSELECT. The last check caps the value: 99.99 gives 9999 and
                    // passes, 100 gives 10000 and is refused.
                    if (Convert.ToString(HighLowPerChg).Contains(CommonConstants.PMINUS) && Convert.ToString(HighLowPerChg).StartsWith(CommonConstants.PMINUS) && Convert.ToString(HighLowPerChg).EndsWith(CommonConstants.PMINUS))
                    {
                        MessageBox.Show(Properties.Resources.CHGZERO, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    else if (Convert.ToString(HighLowPerChg).Contains(CommonConstants.PSELECT) && Convert.ToString(HighLowPerChg).StartsWith(CommonConstants.PSELECT) && Convert.ToString(HighLowPerChg).EndsWith(CommonConstants.PSELECT))
                    {
                        MessageBox.Show(Properties.Resources.CHGONEIGHTY, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    else if (Convert.ToDecimal(Convert.ToString(HighLowPerChg)) * 100 > 9999)
                    {
                        MessageBox.Show(Properties.Resources.CHGRANGE, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                }
            }

            // When the option is unchecked, the stored value is CommonConstants.MARKETWATCHCONFIG.
            // Apply_Alerts_Method skips writing that value, and the INI loader uses it as its
            // missing-key default.
            alertHighLow.HighLowPerChg = HighLowPerChgCheck ? HighLowPerChg : CommonConstants.MARKETWATCHCONFIG;
            alertHighLow.HighLow52Wk = HighLow52WkCheck ? CommonConstants.YESNO_YES : CommonConstants.YESNO_NO;
            alertHighLow.UpperLower = UpperLowerCheck ? CommonConstants.YESNO_YES : CommonConstants.YESNO_NO;

            bool isExisting = false;

            // A rule with none of HighLow, 52-week or upper/lower ticked is refused; the
            // percentage-change option alone is not enough.
            if (alertHighLow.UpperLower == CommonConstants.YESNO_NO && alertHighLow.HighLow52Wk == CommonConstants.YESNO_NO && alertHighLow.HighLow == CommonConstants.YESNO_NO)
            {
                MessageBox.Show(Properties.Resources.EMPTY_HIGH_LOW_GROUP, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
            }
            else
            {
                // Upsert by group name only, so each group has at most one HighLow rule.
                for (int lv = 0; lv < AlertSettHighLowCollection.Count; lv++)
                {
                    if (AlertSettHighLowCollection[lv].Group == alertHighLow.Group)
                    {
                        isExisting = true;
                        AlertSettHighLowCollection[lv] = alertHighLow;
                        break;
                    }
                }

                if (!isExisting)
                    AlertSettHighLowCollection.Add(alertHighLow);

                if (AlertSettHighLowCollection != null && AlertSettHighLowCollection.Count > 0)
                {
                    int index = 0;
                    index = AlertSettHighLowCollection.IndexOf(AlertSettHighLowCollection.Where(n => n.Group == alertHighLow.Group).FirstOrDefault());
                    if (index >= 0)
                    {
                        DataGrid dataGrid = null;
                        dataGrid = Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingHighLow;
                        Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingHighLow.UnselectAll();
                        dataGrid.SelectedItem = null;
                        dataGrid.SelectedItem = AlertSettHighLowCollection[index];
                        dataGrid.ScrollIntoView(AlertSettHighLowCollection[index]);
                        dataGrid.Focus();
                    }
                }
            }
        }

        /// <summary>
        /// Removes the selected HighLow rule. If the editor shows that group, its checkboxes are
        /// cleared, with the value reset to CommonConstants.MARKETWATCHCONFIG.
        /// </summary>
        public void Delete_HighLow_Method()
        {
            if (SelectedHighLowItem == null)
            {
                MessageBox.Show(Properties.Resources.ERR_ALERT_SELECT, Properties.Resources.WARNING_MSG, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            else
            {
                if (SelectedHighLowItem != null)
                {
                    string selectedGroup = SelectedHighLowItem.Group;
                    AlertSettHighLowCollection.Remove(SelectedHighLowItem);
                    if (selectedGroup == GroupSelectedHighLow)
                    {
                        HighLowCheck = false;
                        HighLowPerChgCheck = false;
                        // Set after HighLowPerChgCheck, whose setter would otherwise blank it
                        // again.
                        HighLowPerChg = CommonConstants.MARKETWATCHCONFIG;
                        HighLow52WkCheck = false;
                        UpperLowerCheck = false;
                    }
                }

            }
        }

        /// <summary>
        /// Shows or hides the 52-week option for the group, clears the grid selection and copies
        /// that group's rule into the checkboxes, or clears them when there is none.
        /// </summary>
        public void PopulateHighLowData(string Group)
        {
            if (Group != null)
            {
                HideShow52WkForGroup(Group);
                Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingHighLow.UnselectAll();
                bool isDataAvail = false;
                for (int lv = 0; lv < AlertSettHighLowCollection.Count; lv++)
                {
                    if (AlertSettHighLowCollection[lv].Group == Group)
                    {
                        isDataAvail = true;
                        // The order is required: HighLowCheck, then HighLowPerChgCheck, then
                        // HighLowPerChg. Each earlier setter may clear the later fields, so
                        // setting them in this sequence keeps the stored values.
                        HighLowCheck = AlertSettHighLowCollection[lv].HighLow == CommonConstants.YESNO_YES ? true : false;
                        HighLowPerChgCheck = AlertSettHighLowCollection[lv].HighLowPerChgCheckValue == CommonConstants.YESNO_YES ? true : false;
                        HighLowPerChg = AlertSettHighLowCollection[lv].HighLowPerChg;

                        HighLow52WkCheck = AlertSettHighLowCollection[lv].HighLow52Wk == CommonConstants.YESNO_YES ? true : false;

                        UpperLowerCheck = AlertSettHighLowCollection[lv].UpperLower == CommonConstants.YESNO_YES ? true : false;
                        break;
                    }
                }
                // No rule yet: the editor starts with every option unchecked.
                if (!isDataAvail)
                {
                    HighLowCheck = false;
                    HighLowPerChgCheck = false;
                    HighLowPerChg = CommonConstants.MARKETWATCHCONFIG;
                    HighLow52WkCheck = false;
                    UpperLowerCheck = false;
                }
            }
        }

        /// <summary>
        /// Loads a grid row. Setting GroupSelectedHighLow runs the string overload first, and the
        /// assignments that follow, in the same order, restore the row's own values.
        /// </summary>
        public void PopulateHighLowData(HighLowAlertModel objHLCollData)
        {
            if (objHLCollData != null)
            {
                HideShow52WkForGroup(objHLCollData.Group);

                GroupSelectedHighLow = objHLCollData.Group;
                HighLowCheck = objHLCollData.HighLow == CommonConstants.YESNO_YES ? true : false;
                HighLowPerChgCheck = objHLCollData.HighLowPerChgCheckValue == CommonConstants.YESNO_YES ? true : false;
                HighLowPerChg = objHLCollData.HighLowPerChg;
                HighLow52WkCheck = objHLCollData.HighLow52Wk == CommonConstants.YESNO_YES ? true : false;
                UpperLowerCheck = objHLCollData.UpperLower == CommonConstants.YESNO_YES ? true : false;
            }
        }

        /// <summary>
        /// Hides the 52-week option for the three groups named by the MBA_INVENTORYLEVEL3,
        /// MBA_INVENTORYLEVEL5 and LIMITPOSITION resources and shows it for every other group.
        /// </summary>
        public void HideShow52WkForGroup(string Group)
        {
            if (Group == Properties.Resources.MBA_INVENTORYLEVEL3 || Group == Properties.Resources.MBA_INVENTORYLEVEL5 || Group == Properties.Resources.LIMITPOSITION)
                is52wkVisibled = CommonConstants.HIDDEN;
            else
                is52wkVisibled = CommonConstants.VISIBLE;
        }

        /// <summary>
        /// The scrip combo lists only instrument types E, D and C from the ZALVITRO master, deduplicated
        /// and sorted. Indexing [0] throws if none match.
        /// </summary>
        public void DisplayScripDropDown()
        {
            // ToList materialises the matching scrip ids before the loop adds them to the combo
            // list.
            foreach (string ScripId in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Where(a => a.InstrumentType == 'E' || a.InstrumentType == 'D' || a.InstrumentType == 'C').Select(a => a.ScripId).ToList())
            {
                if (!AlertSettComboScrip.Contains(ScripId))
                    AlertSettComboScrip.Add(ScripId);
            }
            AlertSettComboScrip.Sort();
            // Selecting the first scrip already populates the editor through the setter; the
            // explicit call below repeats that for the same id.
            ScripSelected = AlertSettComboScrip[0];
            PopulateScripAlertData(ScripSelected);
        }

        //Recalculates the trigger prices of percentage based alerts from the latest previous close.
        private void RefreshScripAlertPrices(string scripId)
        {
            // A null id is ignored. Only rows for this scrip in percentage mode are recomputed;
            // price rows keep their fixed prices.
            if (scripId == null)
                return;
            for (int lv = 0; lv < AlertSettScripAlertCollection.Count; lv++)
            {
                ScripAlertModel scripAlert = AlertSettScripAlertCollection[lv];
                if (scripAlert.ScripId != scripId || scripAlert.PriceSelected)
                    continue;

                long scripCode = scripAlert.ScripCode;
                long previousLTP = 0;
                // Precision is the number of decimal places in the stored integer prices. It is
                // looked up by scrip code and throws if the code is missing from
                // objScripMasterDictAll.
                int precision = MasterSharedMemory.objScripMasterDictAll[scripCode].Precision;
                // The broadcast previous close is preferred. The master table is the fallback, and
                // when neither has the code the base stays 0 and every computed price becomes 0.
                if (BroadcastMasterMemory.objScripDetailsConDict.ContainsKey((int)scripCode))
                    previousLTP = BroadcastMasterMemory.objScripDetailsConDict[(int)scripCode].PrevClosePrice_l;
                else if (MasterSharedMemory.objDicDP.ContainsKey((int)scripCode))
                    previousLTP = MasterSharedMemory.objDicDP[(int)scripCode].PreviousClosePrice;

                // A zero percentage means no bound on that side and stores price 0. Example:
                // previous close 25000 and lower 2 give 25000 - 500 = 24500. Convert.ToInt64
                // rounds the result to the nearest integer.
                if (scripAlert.LowerPercentage == 0)
                    scripAlert.LowerPrice = 0;
                else
                    scripAlert.LowerPrice = Convert.ToInt64(Convert.ToDouble(previousLTP) - (Convert.ToDouble(previousLTP * scripAlert.LowerPercentage) / 100.00));
                // Upper bound from the same base: previous close 25000 and upper 4 give 25000 +
                // 1000 = 26000. This side is computed in decimal, the lower side in double.
                if (scripAlert.UpperPercentage == 0)
                    scripAlert.UpperPrice = 0;
                else
                    scripAlert.UpperPrice = Convert.ToInt64(Convert.ToDecimal(previousLTP) + Convert.ToDecimal(previousLTP * scripAlert.UpperPercentage) / 100);

                // Display strings are rebuilt only for 2 or 4 decimal places. Example with
                // precision 2: 24500 / 100 = 245 is formatted with TWOD. Other precisions keep the
                // old strings.
                if (precision == 4)
                {
                    scripAlert.LowerPriceString = string.Format(CommonConstants.D2FOURPLACE, Convert.ToDecimal(scripAlert.LowerPrice / Math.Pow(10, precision)));
                    scripAlert.UpperPriceString = string.Format(CommonConstants.D2FOURPLACE, Convert.ToDecimal(scripAlert.UpperPrice / Math.Pow(10, precision)));
                }
                else if (precision == 2)
                {
                    scripAlert.LowerPriceString = string.Format(CommonConstants.TWOD, Convert.ToDecimal(scripAlert.LowerPrice / Math.Pow(10, precision)));
                    scripAlert.UpperPriceString = string.Format(CommonConstants.TWOD, Convert.ToDecimal(scripAlert.UpperPrice / Math.Pow(10, precision)));
                }
            }
        }

        private void AddUpd_ScripAlert_Method(object obj)
        {
            AddUpd_ScripAlert_Method();
        }

        /// <summary>
        /// Builds a scrip rule from the selected scrip and the range fields, in either price or
        /// percentage mode. It formats display strings and upserts the rule by scrip id. Validation
        /// failures show a message and return without changes.
        /// </summary>
        private void AddUpd_ScripAlert_Method()
        {
            ScripAlertModel alertScrip;
            alertScrip = new ScripAlertModel();
            alertScrip.ScripId = ScripSelected;
            // The scrip code comes from the id, and the precision lookup below throws if that code
            // is not in objScripMasterDictAll.
            alertScrip.ScripCode = CommonFunctions.GetScripCodeFromScripID(alertScrip.ScripId);
            // New rules start with CommonConstants.MARKETWATCHCONFIG as trigger state and time;
            // the save writes these fields as they are.
            alertScrip.TrgState = CommonConstants.MARKETWATCHCONFIG;
            alertScrip.TrgTime = CommonConstants.MARKETWATCHCONFIG;
            var result = MasterSharedMemory.objScripMasterDictAll[alertScrip.ScripCode].Precision;
            // Scale factor between display prices and stored integers, for example 10^2 = 100 for
            // two decimal places.
            double megaValue1 = Math.Pow(10, result);
            if (PriceCheck)
            {
                // Price mode: at least one bound is required. The lower field is checked first,
                // and text equal to CommonConstants.COLUMN_RESET_GRID_LAYOUT is refused on either
                // side.
                if (string.IsNullOrEmpty(LowerRangeStr) && string.IsNullOrEmpty(HigherRangeStr))
                {
                    MessageBox.Show(Properties.Resources.NOT_EM_PRICE, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (LowerRangeStr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.NOT_EM_PRICE, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (HigherRangeStr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.NOT_EM_HIGHER, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (!string.IsNullOrEmpty(Convert.ToString(LowerRangeStr)))
                {
                    // Each bound is refused if it both starts and ends with
                    // CommonConstants.PMINUS, or the same for PSELECT. Price mode has no upper
                    // limit on the value.
                    if (Convert.ToString(LowerRangeStr).Contains(CommonConstants.PMINUS) && Convert.ToString(LowerRangeStr).StartsWith(CommonConstants.PMINUS) && Convert.ToString(LowerRangeStr).EndsWith(CommonConstants.PMINUS))
                    {
                        MessageBox.Show(Properties.Resources.NOT_EM_HIGHER, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    else if (Convert.ToString(LowerRangeStr).Contains(CommonConstants.PSELECT) && Convert.ToString(LowerRangeStr).StartsWith(CommonConstants.PSELECT) && Convert.ToString(LowerRangeStr).EndsWith(CommonConstants.PSELECT))
                    {
                        MessageBox.Show(Properties.Resources.NOT_NEG_PRICE, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                }
                if (!string.IsNullOrEmpty(Convert.ToString(HigherRangeStr)))
                {
                    if (Convert.ToString(HigherRangeStr).Contains(CommonConstants.PMINUS) && Convert.ToString(HigherRangeStr).StartsWith(CommonConstants.PMINUS) && Convert.ToString(HigherRangeStr).EndsWith(CommonConstants.PMINUS))
                    {
                        MessageBox.Show(Properties.Resources.NOT_EM_HIGHER, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    else if (Convert.ToString(HigherRangeStr).Contains(CommonConstants.PSELECT) && Convert.ToString(HigherRangeStr).StartsWith(CommonConstants.PSELECT) && Convert.ToString(HigherRangeStr).EndsWith(CommonConstants.PSELECT))
                    {
                        MessageBox.Show(Properties.Resources.NOT_NEG_PRICE, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                }

                // An empty bound becomes 0, which marks that side as unused.
                if (!string.IsNullOrEmpty(LowerRangeStr))
                {
                    LowerRange = Convert.ToDouble(LowerRangeStr);
                }
                else
                {
                    LowerRange = 0;
                }

                if (!string.IsNullOrEmpty(HigherRangeStr))
                {
                    HigherRange = Convert.ToDouble(HigherRangeStr);
                }
                else
                    HigherRange = 0;
                LowerRange = Convert.ToDouble(LowerRange);
                HigherRange = Convert.ToDouble(HigherRange);
                // Stored as scaled integers. Example with precision 2: 101.25 * 100 = 10125. Price
                // rules carry zero percentages.
                alertScrip.LowerPrice = Convert.ToInt64(LowerRange * megaValue1);
                alertScrip.UpperPrice = Convert.ToInt64(HigherRange * megaValue1);
                alertScrip.LowerPercentage = 0.0;
                alertScrip.UpperPercentage = 0.0;
                alertScrip.PriceSelected = true;
            }
            else
            {
                // Percentage mode repeats the price checks with percentage messages. It also caps
                // each side at 99.99, because 100 * 100 = 10000 exceeds 9999.
                if (string.IsNullOrEmpty(LowerRangeStr) && string.IsNullOrEmpty(HigherRangeStr))
                {
                    MessageBox.Show(Properties.Resources.NOT_EM_PRICE_PERC, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (LowerRangeStr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.NOT_EM_PRICE_PERC, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (HigherRangeStr == CommonConstants.COLUMN_RESET_GRID_LAYOUT)
                {
                    MessageBox.Show(Properties.Resources.NOT_EM_UPPER_PERC, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                else if (!string.IsNullOrEmpty(Convert.ToString(LowerRangeStr)))
                {
                    if (Convert.ToString(LowerRangeStr).Contains(CommonConstants.PMINUS) && Convert.ToString(LowerRangeStr).StartsWith(CommonConstants.PMINUS) && Convert.ToString(LowerRangeStr).EndsWith(CommonConstants.PMINUS))
                    {
                        MessageBox.Show(Properties.Resources.NOT_EM_HIGHER, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    else if (Convert.ToString(LowerRangeStr).Contains(CommonConstants.PSELECT) && Convert.ToString(LowerRangeStr).StartsWith(CommonConstants.PSELECT) && Convert.ToString(LowerRangeStr).EndsWith(CommonConstants.PSELECT))
                    {
                        MessageBox.Show(Properties.Resources.NOT_NEG_PERCENTAGE, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    else if (Convert.ToDecimal(Convert.ToString(LowerRangeStr)) * 100 > 9999)
                    {
                        // Example: "150" gives 15000 > 9999 and is refused, while "99.99" gives
                        // 9999 and is accepted.
                        MessageBox.Show(Properties.Resources.PERCENTAGE_RANGE, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                }
                if (!string.IsNullOrEmpty(Convert.ToString(HigherRangeStr)))
                {
                    if (Convert.ToString(HigherRangeStr).Contains(CommonConstants.PMINUS) && Convert.ToString(HigherRangeStr).StartsWith(CommonConstants.PMINUS) && Convert.ToString(HigherRangeStr).EndsWith(CommonConstants.PMINUS))
                    {
                        MessageBox.Show(Properties.Resources.NOT_EM_HIGHER, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    else if (Convert.ToString(HigherRangeStr).Contains(CommonConstants.PSELECT) && Convert.ToString(HigherRangeStr).StartsWith(CommonConstants.PSELECT) && Convert.ToString(HigherRangeStr).EndsWith(CommonConstants.PSELECT))
                    {
                        MessageBox.Show(Properties.Resources.NOT_NEG_PERCENTAGE, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    else if (Convert.ToDecimal(Convert.ToString(HigherRangeStr)) * 100 > 9999)
                    {
                        MessageBox.Show(Properties.Resources.PERCENTAGE_RANGE, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                }
                if (!string.IsNullOrEmpty(LowerRangeStr))
                {
                    LowerRange = Convert.ToDouble(LowerRangeStr);
                }
                else
                    LowerRange = 0;

                if (!string.IsNullOrEmpty(HigherRangeStr))
                {
                    HigherRange = Convert.ToDouble(HigherRangeStr);
                }
                else
                    HigherRange = 0;
                // The percentages are kept as entered. Prices are derived from the previous close,
                // which comes from broadcast data first and the master table second, and stays 0
                // when neither has the scrip.
                long PreviousLTP = 0;
                alertScrip.LowerPercentage = LowerRange;
                alertScrip.UpperPercentage = HigherRange;
                if (BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(alertScrip.ScripCode)))
                    PreviousLTP = BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(alertScrip.ScripCode)].PrevClosePrice_l;
                else if (MasterSharedMemory.objDicDP.ContainsKey(Convert.ToInt32(alertScrip.ScripCode)))
                    PreviousLTP = MasterSharedMemory.objDicDP[Convert.ToInt32(alertScrip.ScripCode)].PreviousClosePrice;

                // Same formula as RefreshScripAlertPrices: previous close 25000 with lower 2 and
                // upper 4 gives 24500 and 26000. Convert.ToInt64 rounds each result.
                alertScrip.LowerPrice = Convert.ToInt64(Convert.ToDouble(PreviousLTP) - (Convert.ToDouble(PreviousLTP * alertScrip.LowerPercentage) / 100.00));
                alertScrip.UpperPrice = Convert.ToInt64((Convert.ToDecimal(PreviousLTP) + Convert.ToDecimal(PreviousLTP * alertScrip.UpperPercentage) / 100));

                alertScrip.PriceSelected = false;
                // A zero percentage on either side means no trigger on that side, so its price is
                // forced to 0 even when a previous close exists.
                if (LowerRange == 0)
                {
                    alertScrip.LowerPrice = 0;
                }
                if (HigherRange == 0)
                {
                    alertScrip.UpperPrice = 0;
                }
                //Redundant
                if (LowerRange == 0 && HigherRange == 0)
                {
                    alertScrip.LowerPrice = 0;
                    alertScrip.UpperPrice = 0;
                }
            }
            //Convert the values to respective string after conversion logic.
            if (result == 4)
            {
                alertScrip.LowerPriceString = string.Format(CommonConstants.D2FOURPLACE, Convert.ToDecimal(alertScrip.LowerPrice / (Math.Pow(10, result))));
                alertScrip.UpperPriceString = string.Format(CommonConstants.D2FOURPLACE, Convert.ToDecimal(alertScrip.UpperPrice / (Math.Pow(10, result))));
            }
            else if (result == 2)
            {
                alertScrip.LowerPriceString = String.Format(CommonConstants.TWOD, Convert.ToDecimal(alertScrip.LowerPrice / (Math.Pow(10, result))));
                alertScrip.UpperPriceString = String.Format(CommonConstants.TWOD, Convert.ToDecimal(alertScrip.UpperPrice / (Math.Pow(10, result))));
            }
            // Percentages are formatted with TWOD in both modes, so price rules show zero
            // percentages.
            alertScrip.LowerPercentageString = String.Format(CommonConstants.TWOD, Convert.ToDecimal(alertScrip.LowerPercentage));
            alertScrip.UpperPercentageString = String.Format(CommonConstants.TWOD, Convert.ToDecimal(alertScrip.UpperPercentage));
            // The lower percentage is also kept negated; Save_CustomScripAlert_Method writes this
            // negative form, and the CSV loader takes its absolute value.
            alertScrip.LowerPercentageNegString = String.Format(CommonConstants.TWOD, Convert.ToDecimal((-alertScrip.LowerPercentage)));

            // Upsert by scrip id, so a scrip added through the editor has one row. The grid row is
            // then selected and scrolled into view as in the other add methods.
            bool isExisting = false;
            for (int lv = 0; lv < AlertSettScripAlertCollection.Count; lv++)
            {
                if (AlertSettScripAlertCollection[lv].ScripId == alertScrip.ScripId)
                {
                    isExisting = true;
                    AlertSettScripAlertCollection[lv] = alertScrip;
                    break;
                }
            }

            if (!isExisting)
                AlertSettScripAlertCollection.Add(alertScrip);

            if (AlertSettScripAlertCollection != null && AlertSettScripAlertCollection.Count > 0)
            {
                int index = 0;
                index = AlertSettScripAlertCollection.IndexOf(AlertSettScripAlertCollection.Where(n => n.ScripId == alertScrip.ScripId).FirstOrDefault());
                if (index >= 0)
                {
                    DataGrid dataGrid = null;
                    dataGrid = Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingScripAlert;
                    Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingScripAlert.UnselectAll();
                    dataGrid.SelectedItem = null;
                    dataGrid.SelectedItem = AlertSettScripAlertCollection[index];
                    dataGrid.ScrollIntoView(AlertSettScripAlertCollection[index]);
                    dataGrid.Focus();
                }
            }
        }

        /// <summary>
        /// Removes the selected scrip rule after a Yes/No confirmation. If the editor shows that
        /// scrip, it is reset to empty percentage mode.
        /// </summary>
        public void Delete_ScripAlert_Method()
        {
            if (SelectedScripItem == null)
            {
                MessageBox.Show(Properties.Resources.ERR_ALERT_SELECT, Properties.Resources.WARNING_MSG, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            else
            {
                if (SelectedScripItem != null)
                {
                    if (MessageBox.Show(Properties.Resources.DeleteScripAlert, Properties.Resources.WARNING_MSG, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.Yes)
                    {
                        string selectedScrip = SelectedScripItem.ScripId;
                        AlertSettScripAlertCollection.Remove(SelectedScripItem);
                        // PercentageCheck true reloads the stored percentages, but the rule was
                        // just removed, so nothing is found and the fields are then blanked
                        // explicitly.
                        if (selectedScrip == ScripSelected)
                        {
                            PercentageCheck = true;
                            LowerRange = 0;
                            HigherRange = 0;
                            LowerRangeStr = string.Empty;
                            HigherRangeStr = string.Empty;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Copies the selected scrip's stored display prices into the range fields. The loop does
        /// not stop, so with duplicate rows the last match wins, and with none the fields stay
        /// unchanged.
        /// </summary>
        public void PopulateScripDataForPriceCheck()
        {
            for (int lv = 0; lv < AlertSettScripAlertCollection.Count; lv++)
            {
                if (AlertSettScripAlertCollection[lv].ScripId == ScripSelected)
                {
                    // Parses the formatted price strings back to doubles, so the editor shows for
                    // example 245 rather than the scaled 24500.
                    LowerRange = Convert.ToDouble(AlertSettScripAlertCollection[lv].LowerPriceString);
                    HigherRange = Convert.ToDouble(AlertSettScripAlertCollection[lv].UpperPriceString);
                    LowerRangeStr = LowerRange.ToString();
                    HigherRangeStr = HigherRange.ToString();
                }
            }
        }

        /// <summary>
        /// Percentage counterpart of PopulateScripDataForPriceCheck, with the same rule for
        /// duplicates and missing rows.
        /// </summary>
        public void PopulateScripDataForPercentageCheck()
        {
            for (int lv = 0; lv < AlertSettScripAlertCollection.Count; lv++)
            {
                if (AlertSettScripAlertCollection[lv].ScripId == ScripSelected)
                {
                    LowerRange = Convert.ToDouble(AlertSettScripAlertCollection[lv].LowerPercentage);
                    HigherRange = Convert.ToDouble(AlertSettScripAlertCollection[lv].UpperPercentage);
                    LowerRangeStr = LowerRange.ToString();
                    HigherRangeStr = HigherRange.ToString();
                }
            }
        }

        /// <summary>
        /// Loads the first rule for the scrip into the editor and sets the mode checkboxes to
        /// match. A null id changes nothing.
        /// </summary>
        public void PopulateScripAlertData(string ScripId)
        {
            if (ScripId != null)
            {
                Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault().dgAlertSettingScripAlert.UnselectAll();
                bool isScripId = false;
                for (int lv = 0; lv < AlertSettScripAlertCollection.Count; lv++)
                {
                    if (AlertSettScripAlertCollection[lv].ScripId == ScripId)
                    {
                        isScripId = true;
                        // PriceCheck is assigned first; its setter already loads the price fields.
                        // PercentageCheck false only records the flag, and the explicit
                        // assignments then set the final values.
                        if (AlertSettScripAlertCollection[lv].PriceSelected)
                        {
                            PriceCheck = true;
                            PercentageCheck = false;
                            LowerRange = Convert.ToDouble(AlertSettScripAlertCollection[lv].LowerPriceString);
                            HigherRange = Convert.ToDouble(AlertSettScripAlertCollection[lv].UpperPriceString);
                            LowerRangeStr = LowerRange.ToString();
                            HigherRangeStr = HigherRange.ToString();
                        }
                        else
                        {
                            PriceCheck = false;
                            PercentageCheck = true;
                            LowerRange = Convert.ToDouble(AlertSettScripAlertCollection[lv].LowerPercentage);
                            HigherRange = Convert.ToDouble(AlertSettScripAlertCollection[lv].UpperPercentage);
                            LowerRangeStr = LowerRange.ToString();
                            HigherRangeStr = HigherRange.ToString();
                        }
                        break;
                    }
                }
                // No rule yet: the editor shows percentage mode with zero numbers, and both text
                // fields hold CommonConstants.MARKETWATCHCONFIG.
                if (!isScripId)
                {
                    PriceCheck = false;
                    PercentageCheck = true;
                    LowerRange = 0;
                    HigherRange = 0;
                    LowerRangeStr = CommonConstants.MARKETWATCHCONFIG;
                    HigherRangeStr = CommonConstants.MARKETWATCHCONFIG;
                }
            }
        }

        /// <summary>
        /// Loads a grid row. Setting ScripSelected runs the string overload first, and the values
        /// here then override it. A null row does nothing.
        /// </summary>
        public void PopulateScripAlertData(ScripAlertModel objScripAlertCollData)
        {
            if (objScripAlertCollData != null)
            {
                // Precision decides the price formatting below. In price mode with a precision
                // other than 2 or 4, the fields keep what the string overload loaded.
                var result = MasterSharedMemory.objScripMasterDictAll[objScripAlertCollData.ScripCode].Precision;
                // This assignment alone refills the editor through PopulateScripAlertData(string);
                // the lines below make the row's own values win.
                ScripSelected = objScripAlertCollData.ScripId;
                if (objScripAlertCollData.PriceSelected)
                {
                    PriceCheck = true;
                    PercentageCheck = false;
                    // The stored strings are passed through the same format constants used when
                    // they were created, then parsed back into the numeric range fields.
                    if (result == 4)
                    {
                        LowerRangeStr = string.Format(CommonConstants.D2FOURPLACE, objScripAlertCollData.LowerPriceString);
                        HigherRangeStr = string.Format(CommonConstants.D2FOURPLACE, objScripAlertCollData.UpperPriceString);
                        LowerRange = Convert.ToDouble(LowerRangeStr);
                        HigherRange = Convert.ToDouble(HigherRangeStr);
                    }
                    else if (result == 2)
                    {
                        LowerRangeStr = String.Format(CommonConstants.TWOD, objScripAlertCollData.LowerPriceString);
                        HigherRangeStr = String.Format(CommonConstants.TWOD, objScripAlertCollData.UpperPriceString);
                        LowerRange = Convert.ToDouble(LowerRangeStr);
                        HigherRange = Convert.ToDouble(HigherRangeStr);
                    }
                }
                else
                {
                    PriceCheck = false;
                    PercentageCheck = true;
                    LowerRange = Convert.ToDouble(objScripAlertCollData.LowerPercentage);
                    HigherRange = Convert.ToDouble(objScripAlertCollData.UpperPercentage);
                    LowerRangeStr = LowerRange.ToString();
                    HigherRangeStr = HigherRange.ToString();
                }
            }
        }

        /// <summary>
        /// Writes every scrip rule as a CSV line under a header. With AutoFile it writes the fixed
        /// file under ALERTSCRIPCONFIG without a dialog and even when there are no rules; otherwise
        /// it asks for a file and needs at least one rule.
        /// </summary>
        public static void Save_CustomScripAlert_Method(bool AutoFile)
        {
            string localPath = string.Empty;
            // Starts as true so the AutoFile path, which shows no dialog, passes the check below.
            bool? result = true;
            //Only for custom scrip alert..
            if (AutoFile || AlertSettScripAlertCollection.Count > 0)
            {
                StreamWriter fileStream = null;
                var saveFileDialog1 = new SaveFileDialog();
                saveFileDialog1.DefaultExt = CommonConstants.FILETYPE_CSV;
                saveFileDialog1.FilterIndex = 1;
                saveFileDialog1.Filter = Properties.Resources.GRIDLAYOUT_EXTENSION;
                if (AutoFile)
                {
                    saveFileDialog1.FileName = CommonConstants.CUSTOMALERTEXPFILEPATH; //Setting file name to save
                    saveFileDialog1.InitialDirectory = Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonConstants.ALERTSCRIPCONFIG));
                    // The directory and file name are joined by plain concatenation, not
                    // Path.Combine.
                    localPath = saveFileDialog1.InitialDirectory + saveFileDialog1.FileName;
                }
                else
                {
                    // A cancelled dialog returns false, and nothing is written.
                    result = saveFileDialog1.ShowDialog(); //Showoing dialog to select the local path to save
                    localPath = saveFileDialog1.FileName;
                }
                if (result == true) //Condition check for the local file path to be not null
                {
                    try
                    {
                        // Opening with append false replaces any existing file, and every save
                        // writes the whole list.
                        using (fileStream = new StreamWriter(localPath, false, Encoding.UTF8))
                        {
                            fileStream.WriteLine(Properties.Resources.CAWHEADER);
                            foreach (var contactDetails in AlertSettScripAlertCollection)
                            {
                                // Price rules write the formatted prices. Percentage rules write
                                // the negated lower percentage and the upper percentage, followed
                                // by the PERCENTAGESYMBOLS resource instead of the comma that
                                // price lines use before the trigger state.
                                if (contactDetails.PriceSelected)
                                    fileStream.WriteLine(contactDetails.ScripId + ',' + contactDetails.LowerPriceString + ',' + contactDetails.UpperPriceString + ',' + contactDetails.TrgState + ',' + contactDetails.TrgTime);
                                else
                                    fileStream.WriteLine(contactDetails.ScripId + ',' + contactDetails.LowerPercentageNegString + ',' + contactDetails.UpperPercentageString + Properties.Resources.PERCENTAGESYMBOLS + contactDetails.TrgState + ',' + contactDetails.TrgTime);
                            }
                        }
                        // The automatic save reports success silently; failures are still shown by
                        // the catch blocks below.
                        if (!AutoFile)
                            MessageBox.Show(Properties.Resources.FILE_SAVED + saveFileDialog1.FileName, Properties.Resources.SUCCESS, MessageBoxButton.OK, MessageBoxImage.Information);
                    }
                    catch (IOException ex)
                    {
                        ExceptionUtility.LogError(ex);
                        MessageBox.Show(Properties.Resources.ERR_IOEXCEPTION, Properties.Resources.WARNING_MSG, MessageBoxButton.OK, MessageBoxImage.Warning);
                    }
                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex);
                        MessageBox.Show(Properties.Resources.ERROR_ENCOUNTERED, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                    }
                    finally
                    {
                        if (fileStream != null)
                        {
                            fileStream.Close();
                        }
                    }
                }
            }
            else
            {
                // Nothing to save is reported only to a user who asked; the automatic path stays
                // silent.
                if (!AutoFile)
                    MessageBox.Show(Properties.Resources.NO_DATA_SAVE, Properties.Resources.SUCCESS, MessageBoxButton.OK, MessageBoxImage.Information);
            }
        }

        /// <summary>
        /// Replaces the scrip rules with the rows of a CSV file. The file's header must match the
        /// layout written by Save_CustomScripAlert_Method. Bad rows are skipped one by one, and a
        /// bad header or unreadable file loads nothing.
        /// </summary>
        public void Load_CustomScripAlert_Method(bool AutoFile)
        {
            string localPath;
            string setFilePath = string.Empty;
            FileStream _fileStream = null;
            StreamReader _streamReader = null;
            WFOpenFile loadFileDialog1 = new WFOpenFile();
            loadFileDialog1.InitialDirectory = Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonConstants.ALERTSCRIPCONFIG));
            loadFileDialog1.Title = CommonConstants.OPENFILENAME;
            loadFileDialog1.DefaultExt = CommonConstants.CSV_EXT;
            loadFileDialog1.FilterIndex = 1;
            loadFileDialog1.CheckFileExists = true;
            loadFileDialog1.Filter = CommonConstants.CSV_ONLY_FILTER;
            // The automatic load uses the fixed file and silently returns when it does not exist.
            if (AutoFile)
            {
                loadFileDialog1.FileName = CommonConstants.CUSTOMALERTEXPFILEPATH; //Setting file name to load
                // Built by concatenation, as in the automatic save, so both use the same path.
                setFilePath = loadFileDialog1.InitialDirectory + loadFileDialog1.FileName;
                if (!File.Exists(setFilePath))
                    return;
            }
            else
            {
                // A manual load discards all current rules, so the user confirms first; No or a
                // cancelled dialog leaves everything unchanged.
                if (MessageBox.Show(Properties.Resources.LOADCSVMESSAGE, Properties.Resources.INFO, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.Yes)
                {
                    if (loadFileDialog1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        setFilePath = loadFileDialog1.FileName; //Showoing dialog to select the local path to load
                        string extension = Path.GetExtension(loadFileDialog1.FileName);
                        // Only the extension is checked, case-insensitively against
                        // CommonConstants.CSV_EXT_UPPER; the contents are validated after opening.
                        if (!extension.ToUpper().Equals(CommonConstants.CSV_EXT_UPPER))
                        {
                            MessageBox.Show(Properties.Resources.CSV_FILE_LAYOUT, Properties.Resources.NOTIFICATION, MessageBoxButton.OK, MessageBoxImage.Information);
                            return;
                        }
                    }
                    else
                        return;
                }
                else
                    return;
            }
            // The rules are cleared before the file is opened, so a failing open leaves the grid
            // empty.
            AlertSettScripAlertCollection.Clear();
            localPath = loadFileDialog1.FileName;
            try
            {
                // FileShare.ReadWrite allows reading a file that another process still has open
                // for writing.
                _fileStream = File.Open(setFilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                _streamReader = new StreamReader(_fileStream);
            }
            catch (Exception)
            {
                if (_fileStream != null)
                {
                    _fileStream.Close();
                    _fileStream = null;
                }
                if (_streamReader != null)
                {
                    _streamReader.Close();
                    _streamReader = null;
                }
                // The automatic and the manual load use different resource messages for the same
                // open failure.
                if (AutoFile)
                    MessageBox.Show(Properties.Resources.LOAD_SCRIP_ERROR, Properties.Resources.ALERT_SETTINGS, MessageBoxButton.OK, MessageBoxImage.Information);
                else
                    MessageBox.Show(Properties.Resources.LOAD_ERROR, Properties.Resources.NOTIFICATION, MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }
            bool _isInvalidLayout = false;
            try
            {
                string[] loadWatchlist = new string[8];
                string aLine;
                List<string> arrText = new List<string>();
                // The whole file is read into memory first; the first line is the header and the
                // rest are rules.
                while ((aLine = _streamReader.ReadLine()) != null)
                {
                    arrText.Add(aLine);
                }
                // An empty file makes arrText[0] throw; the outer catch then reports INVALIDFILE.
                loadWatchlist = arrText[0].Split(',');
                int ALength = loadWatchlist.Length;
                string[] aArrayData = new string[ALength];
                // The header must have exactly seven comma-separated fields. The row buffer is
                // sized from this count, so every row is read into seven slots.
                if (ALength < 7 || ALength > 7)
                {
                    _isInvalidLayout = true;
                }
                else
                {
                    // Each header field, after ConvertDatatoFormat, must equal its resource text
                    // in order: scrip id, two range columns, two price columns, trigger state and
                    // trigger time.
                    loadWatchlist = CommonFunctions.ConvertDatatoFormat(loadWatchlist);
                    if (ALength == 7)
                        if (loadWatchlist[0] != Properties.Resources.SCRIPID_LOAD || loadWatchlist[1] != Properties.Resources.CA_LPOS || loadWatchlist[2] != Properties.Resources.CA_LSCRIPSUP || loadWatchlist[3] != Properties.Resources.CA_LPRICE || loadWatchlist[4] != Properties.Resources.CA_UPRICE || loadWatchlist[5] != Properties.Resources.CA_TRIGGERSTATE || loadWatchlist[6] != Properties.Resources.CA_TRIGGERTIME)
                        {
                            _isInvalidLayout = true;
                        }
                }
                if (_isInvalidLayout)
                    MessageBox.Show(Properties.Resources.INVALIDFILE, Properties.Resources.ERROR, MessageBoxButton.OK, MessageBoxImage.Error);
                else
                {
                    string tempScripId = string.Empty;
                    string tempScrip = string.Empty;
                    string pricePercentSelection = string.Empty;
                    //Skip first line and load everything else.
                    for (int i = 1; i < arrText.Count; i++)
                    {
                        StringBuilder strError = new StringBuilder();
                        try
                        {
                            // The slots are reset for every row, so a short row leaves its missing
                            // fields as CommonConstants.MARKETWATCHCONFIG instead of keeping
                            // values from the previous row.
                            for (int iCnt = 0; iCnt < 7; iCnt++)
                            {
                                aArrayData[iCnt] = CommonConstants.MARKETWATCHCONFIG;
                            }
                            int itemCount = arrText[i].Split(',').Length;
                            // A row with more than seven fields makes Array.Copy throw; the
                            // per-row catch logs it and the row is skipped.
                            Array.Copy(arrText[i].Split(','), 0, aArrayData, 0, itemCount);
                            aArrayData = CommonFunctions.ConvertDatatoFormat(aArrayData);
                            ScripAlertModel alertScrip = new ScripAlertModel();
                            tempScripId = string.Empty;
                            var value = 0L;
                            if ((!string.IsNullOrEmpty(aArrayData[1]) || !string.IsNullOrEmpty(aArrayData[2]) || !string.IsNullOrEmpty(aArrayData[3]) || !string.IsNullOrEmpty(aArrayData[4])) && (Convert.ToDouble(aArrayData[1]) * 1 == 0 && Convert.ToDouble(aArrayData[2]) * 1 == 0 && Convert.ToDouble(aArrayData[3]) * 1 == 0 && Convert.ToDouble(aArrayData[4]) * 1 == 0))
                            {
                                if (!AutoFile)
                                {
                                    MessageBox.Show(Properties.Resources.ZERO_PRICE_PERCENTGE_SCRIP + i, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                                }
                                continue;
                            }
                            //Check scrip id exists or not
                            if (Validations.ValidateScripID1(aArrayData[0].Trim(), ref tempScripId, ref tempScrip))
                            {
                                // Only ids accepted by Validations.ValidateScripID1 are loaded.
                                // Their code and precision come from the master tables, and a code
                                // missing there throws inside the per-row try.
                                value = CommonFunctions.GetScripCodeFromScripID(aArrayData[0].Trim());
                                alertScrip.ScripCode = value;
                                alertScrip.ScripId = aArrayData[0].Trim();
                                var result = MasterSharedMemory.objScripMasterDictAll[alertScrip.ScripCode].Precision;
                                // A row is a percentage rule when both price columns (3 and 4)
                                // hold STRING_ZERO, DECIMAL_POINT or COLUMN_RESET_GRID_LAYOUT; any
                                // other content there makes it a price rule.
                                if ((aArrayData[3] == CommonConstants.STRING_ZERO || aArrayData[3] == CommonConstants.DECIMAL_POINT || aArrayData[3] == CommonConstants.COLUMN_RESET_GRID_LAYOUT)

                                    && (aArrayData[4] == CommonConstants.STRING_ZERO || aArrayData[4] == CommonConstants.DECIMAL_POINT || aArrayData[4] == CommonConstants.COLUMN_RESET_GRID_LAYOUT))
                                {
                                    alertScrip.PriceSelected = false;
                                    alertScrip.LowerPrice = 0;
                                    alertScrip.UpperPrice = 0;
                                    // The save writes the lower percentage negated, so its
                                    // absolute value is taken: "-2.50" becomes 2.5. The upper
                                    // percentage is read as it is.
                                    alertScrip.LowerPercentage = Math.Abs(Convert.ToDouble(aArrayData[1].Trim()));
                                    alertScrip.UpperPercentage = Convert.ToDouble(aArrayData[2].Trim());
                                    long PreviousLTP = 0;
                                    long temp = alertScrip.ScripCode;
                                    if (BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(temp)))
                                        PreviousLTP = BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(temp)].PrevClosePrice_l;
                                    else if (MasterSharedMemory.objDicDP.ContainsKey(Convert.ToInt32(temp)))
                                        PreviousLTP = MasterSharedMemory.objDicDP[Convert.ToInt32(temp)].PreviousClosePrice;
                                    if (alertScrip.LowerPercentage == 0)
                                        alertScrip.LowerPrice = 0;
                                    else
                                        alertScrip.LowerPrice = Convert.ToInt64(Convert.ToDouble(PreviousLTP) - (Convert.ToDouble(PreviousLTP * alertScrip.LowerPercentage) / 100.00));
                                    if (alertScrip.UpperPercentage == 0)
                                        alertScrip.UpperPrice = 0;
                                    else
                                        alertScrip.UpperPrice = Convert.ToInt64((Convert.ToDecimal(PreviousLTP) + Convert.ToDecimal(PreviousLTP * alertScrip.UpperPercentage) / 100));

                                    if (alertScrip.LowerPercentage == 0 && alertScrip.UpperPercentage == 0)
                                    {
                                        alertScrip.LowerPrice = 0;
                                        alertScrip.UpperPrice = 0;
                                    }
                                }
                                else
                                {
                                    // Price rule: each price is scaled to the stored integer form,
                                    // for example "101.25" with precision 2 becomes 10125. Both
                                    // percentages are zeroed.
                                    double megaValue = 0;
                                    alertScrip.PriceSelected = true;
                                    megaValue = (Convert.ToDouble(aArrayData[3].Trim()));
                                    megaValue *= Math.Pow(10, result);
                                    alertScrip.LowerPrice = Convert.ToInt64(megaValue);
                                    megaValue = (Convert.ToDouble(aArrayData[4].Trim()));
                                    megaValue *= Math.Pow(10, result);
                                    alertScrip.UpperPrice = Convert.ToInt64(megaValue);
                                    alertScrip.LowerPercentage = 0;
                                    alertScrip.UpperPercentage = 0;
                                }

                                // Trigger state and time are carried through as text from columns
                                // 5 and 6.
                                alertScrip.TrgState = aArrayData[5];
                                alertScrip.TrgTime = aArrayData[6];
                                if (result == 4)
                                {
                                    alertScrip.LowerPriceString = string.Format(CommonConstants.D2FOURPLACE, Convert.ToDecimal(alertScrip.LowerPrice / (Math.Pow(10, result))));
                                    alertScrip.UpperPriceString = string.Format(CommonConstants.D2FOURPLACE, Convert.ToDecimal(alertScrip.UpperPrice / (Math.Pow(10, result))));
                                }
                                else if (result == 2)
                                {
                                    alertScrip.LowerPriceString = String.Format(CommonConstants.TWOD, Convert.ToDecimal(alertScrip.LowerPrice / (Math.Pow(10, result))));
                                    alertScrip.UpperPriceString = String.Format(CommonConstants.TWOD, Convert.ToDecimal(alertScrip.UpperPrice / (Math.Pow(10, result))));
                                }
                                alertScrip.LowerPercentageString = String.Format(CommonConstants.TWOD, Convert.ToDecimal(alertScrip.LowerPercentage));
                                alertScrip.UpperPercentageString = String.Format(CommonConstants.TWOD, Convert.ToDecimal(alertScrip.UpperPercentage));
                                alertScrip.LowerPercentageNegString = String.Format(CommonConstants.TWOD, Convert.ToDecimal((-alertScrip.LowerPercentage)));
                                // Rows are appended without checking for an existing rule for the
                                // same scrip, so a file with duplicate ids loads duplicate rows.
                                AlertSettScripAlertCollection.Add(alertScrip);
                            }
                            else
                            {
                                strError.AppendLine(i + Properties.Resources.ERRATLN + tempScripId);
                            }
                        }
                        catch (Exception ex)
                        {
                            // A failing row is logged and skipped, and loading continues with the
                            // next line.
                            ExceptionUtility.LogError(ex);
                        }
                    }
                    // Shown only for a manual load that ended with no rows; an automatic load
                    // stays silent.
                    if (!AutoFile && AlertSettScripAlertCollection.Count == 0)
                        MessageBox.Show(Properties.Resources.LOADING_SCRIP_SUCCESS, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                }
            }
            catch (Exception ex)
            {
                // Reached when reading or the header check throws, for example on an empty file.
                ExceptionUtility.LogError(ex);
                _isInvalidLayout = true;
                MessageBox.Show(Properties.Resources.INVALIDFILE, Properties.Resources.ERROR, MessageBoxButton.OK, MessageBoxImage.Error);
            }
            finally
            {
                if (_fileStream != null)
                {
                    _fileStream.Close();
                    _fileStream = null;
                }
                if (_streamReader != null)
                {
                    _streamReader.Close();
                    _streamReader = null;
                }
            }
        }

        /// <summary>
        /// Copies the three rule sets into the SubscribeAlertMemory dictionaries. Value/quantity
        /// and HighLow entries are rebuilt only while their alerts are enabled; the scrip entries
        /// are always rebuilt.
        /// </summary>
        public void SetAlertMemory()
        {
            //Valume Qty Alert
            SubscribeAlertMemory.objAlertCatcherSet.TryAdd(CommonConstants.MARKETWATCHCONFIG1, GroupAlertCheck);
            // TryAdd inserts a missing key and the indexer then overwrites an existing one, so the
            // flag is stored either way.
            SubscribeAlertMemory.objAlertCatcherSet[CommonConstants.MARKETWATCHCONFIG1] = GroupAlertCheck;
            SubscribeAlertMemory.objAlertCatcherSet.TryAdd(CommonConstants.MARKETWATCHCONFIG2, DisableAlertCheck);
            SubscribeAlertMemory.objAlertCatcherSet[CommonConstants.MARKETWATCHCONFIG2] = DisableAlertCheck;
            // When disabled, the value/quantity dictionaries are neither cleared nor refilled and
            // keep their previous entries.
            if (!DisableAlertCheck)
            {
                SubscribeAlertMemory.objValueQtyGroup.Clear();
                SubscribeAlertMemory.objValueQtyMktWatch.Clear();
                for (int lv = 0; lv < LargeValQtyAlertCollection.Count; lv++)
                {
                    if (LargeValQtyAlertCollection[lv].IsSelectedGroup)
                    {
                        ValueQtyDataClass vqdClass = new ValueQtyDataClass();
                        // Thresholds are multiplied before publishing: ValuesForGroup 5 becomes
                        // Value 50,000,000, and QtyForGroup 20 becomes Quantity 2,000.
                        vqdClass.Value = LargeValQtyAlertCollection[lv].ValuesForGroup * 10000000;
                        vqdClass.Quantity = LargeValQtyAlertCollection[lv].QtyForGroup * 100;
                        vqdClass.BothCheck = LargeValQtyAlertCollection[lv].BothAlert;
                        SubscribeAlertMemory.objValueQtyGroup.TryAdd(LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty, vqdClass);
                    }
                    else
                    {
                        // A market-watch rule is expanded to one entry per scrip code listed in
                        // that profile's file, each carrying the same scaled thresholds.
                        List<long> temp1 = new List<long>();
                        temp1 = GetScripIdfromMarketWatch(LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty);
                        foreach (var row in temp1)
                        {
                            ValueQtyDataClass vqdClass = new ValueQtyDataClass();
                            vqdClass.Value = LargeValQtyAlertCollection[lv].ValuesForGroup * 10000000;
                            vqdClass.Quantity = LargeValQtyAlertCollection[lv].QtyForGroup * 100;
                            vqdClass.BothCheck = LargeValQtyAlertCollection[lv].BothAlert;
                            // TryAdd keeps the first entry for a code; with one market-watch rule
                            // and unique codes in its file, every code is added once.
                            SubscribeAlertMemory.objValueQtyMktWatch.TryAdd(row, vqdClass);
                        }
                    }
                }
            }

            //Price //Qty Alert
            SubscribeAlertMemory.objAlertCatcherSet.TryAdd(CommonConstants.ALERTCATCHERCONFIG1, DisableAlertCheckForHighLow);
            // The HighLow disable flag is published the same way, with TryAdd followed by an
            // indexer overwrite.
            SubscribeAlertMemory.objAlertCatcherSet[CommonConstants.ALERTCATCHERCONFIG1] = DisableAlertCheckForHighLow;
            if (!DisableAlertCheckForHighLow)
            {
                // Rebuilt from scratch, one entry per group. The YESNO strings are turned back
                // into bools.
                SubscribeAlertMemory.objHighLowGroup.Clear();
                for (int lv = 0; lv < AlertSettHighLowCollection.Count; lv++)
                {
                    HighLowDataClass hldClass = new HighLowDataClass();
                    hldClass.HighLow = AlertSettHighLowCollection[lv].HighLow == CommonConstants.YESNO_YES ? true : false;
                    hldClass.HighLowPerChg = AlertSettHighLowCollection[lv].HighLowPerChgCheckValue == CommonConstants.YESNO_YES ? true : false;
                    // The change value is parsed only when it holds text; otherwise the entry
                    // keeps its default.
                    if (!string.IsNullOrEmpty(AlertSettHighLowCollection[lv].HighLowPerChg))
                        hldClass.HighLowPerChgValue = Convert.ToDecimal(AlertSettHighLowCollection[lv].HighLowPerChg);
                    hldClass.HighLow52Wk = AlertSettHighLowCollection[lv].HighLow52Wk == CommonConstants.YESNO_YES ? true : false;
                    hldClass.UpperLower = AlertSettHighLowCollection[lv].UpperLower == CommonConstants.YESNO_YES ? true : false;
                    SubscribeAlertMemory.objHighLowGroup.TryAdd(AlertSettHighLowCollection[lv].Group, hldClass);
                }
            }

            //Scrip Alert -- Previously Custom Scrip
            SubscribeAlertMemory.objCustomScrip.Clear();
            // Scrip rules are published regardless of any disable flag, keyed by scrip code.
            foreach (var scripRow in AlertSettScripAlertCollection)
            {
                CustomScripDataClass csdClass = new CustomScripDataClass();
                // The lower percentage is published negated: a stored 2.5 becomes -2.5, the sign
                // the save file also uses.
                csdClass.LowerPercentage = -scripRow.LowerPercentage;
                csdClass.UpperPercentage = scripRow.UpperPercentage;
                csdClass.LowerPrice = scripRow.LowerPrice;
                csdClass.UpperPrice = scripRow.UpperPrice;
                csdClass.PriceSelected = scripRow.PriceSelected;
                // TryAdd ignores a second rule for the same scrip code, so with duplicate rows
                // only the first is published.
                SubscribeAlertMemory.objCustomScrip.TryAdd(scripRow.ScripCode, csdClass);
            }
        }

        /// <summary>
        /// Needs a selected row with a non-blank scrip id. It opens the best-five view for the
        /// row's scrip code and then runs its member query.
        /// </summary>
        private void ScripAlertDataGridDoubleClick()
        {
            if (SelectedScripItem != null && !string.IsNullOrWhiteSpace(SelectedScripItem.ScripId))
            {
                CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(SelectedScripItem.ScripCode));
                BestFiveVM.MemberQueryBF();
            }
        }

        /// <summary>
        /// Reads the market-watch profile file with that name and the CommonConstants.CSV
        /// extension, and returns the valid scrip codes it lists. A missing file gives an empty
        /// list.
        /// </summary>
        public List<long> GetScripIdfromMarketWatch(string name)
        {
            List<long> ScripIds = new List<long>();
            FileStream _stream = null;
            StreamReader _sr = null;
            string[] codeSymbol = null;
            DirectoryInfo dirMarketWatch = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonConstants.MARKETWATCHCONFIG)));
            string localPath = Path.Combine(dirMarketWatch.ToString(), name);
            // The extension is appended here, so name must be the bare profile name, as stored in
            // the combo and in the rules.
            if (File.Exists(localPath + CommonConstants.CSV))
            {
                try
                {
                    _stream = File.Open(localPath + CommonConstants.CSV, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                    // Read with the system default encoding. Read errors are logged, and only IO
                    // errors are shown to the user; in both cases codeSymbol stays null and the
                    // list is empty.
                    _sr = new StreamReader(_stream, Encoding.Default);
                    List<string> _tempCodeSymbol = new List<string>();

                    while (!_sr.EndOfStream)
                    {
                        _tempCodeSymbol.Add(_sr.ReadLine());
                    }
                    codeSymbol = _tempCodeSymbol.ToArray();
                }
                catch (IOException ioException)
                {
                    ExceptionUtility.LogError(ioException);
                    MessageBox.Show(Properties.Resources.ERR_MARKETWATCH, Properties.Resources.WARNING_MSG, MessageBoxButton.OK, MessageBoxImage.Warning);
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
                finally
                {
                    if (_stream != null)
                        _stream.Close();
                    if (_sr != null)
                        _sr.Close();
                }
            }
            else
            {
                return ScripIds;
            }
            if (codeSymbol != null)
            {
                for (int i = 0; i < codeSymbol.GetLength(0); i++)
                {
                    string[] codeAndSym = codeSymbol[i].Split(',');
                    long val = 0;
                    // A line with exactly two fields uses the second field as the scrip code. A
                    // longer line looks the code up from the first field as a ZALVITRO equity symbol.
                    // Codes that are 0 or fail ValidScripOrNot are skipped.
                    if (codeAndSym.Length > 1 && !string.IsNullOrEmpty(codeAndSym[0]) && !string.IsNullOrEmpty(codeAndSym[1]))
                    {
                        // Convert.ToInt32 runs outside the try, so a non-numeric second field
                        // throws to the caller.
                        if (codeAndSym.Length == 2)
                            val = Convert.ToInt32(codeAndSym[1]);
                        else
                            val = Convert.ToInt32(CommonFunctions.GetScripCode(codeAndSym[0], Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity));
                    }
                    else
                        val = 0;
                    // Zero codes and codes rejected by CommonFunctions.ValidScripOrNot are
                    // dropped; only the remaining codes are returned, in file order.
                    if (val == 0)
                    {//do nothing
                    }
                    else if (val != 0 && !CommonFunctions.ValidScripOrNot(val))
                    {
                        //do nothing
                    }
                    else
                        ScripIds.Add(val);
                }
            }
            return ScripIds;
        }

        /// <summary>
        /// Two-step command. The first press enters modify mode and enables the editors. The second
        /// press leaves modify mode, publishes the rules to shared memory and writes them to the
        /// INI file.
        /// </summary>
        public void Apply_Alerts_Method()
        {
            // The mode is read from the button caption, so it depends on that text being exactly
            // the ModifyContent resource.
            if (btnModifyApplyContent == Properties.Resources.ModifyContent)
            {
                if (!DisableAlertCheck) isValQtyEnable = true;
                if (!DisableAlertCheckForHighLow) isHighLowEnable = true;
                if (!DisableAlertCheckForHighLow)
                {
                    // Percentage-change controls are re-enabled only for checkboxes already
                    // ticked, matching the rules in the HighLow setters.
                    if (HighLowCheck) isChgPerEnv = true;
                    if (HighLowPerChgCheck) isChgPerValEnv = true;
                }
                BtnDisableAlertEnable = true;
                BtnDisableAlertCheckForHighLowEnable = true;
                isCustomScripEnable = true;
                btnModifyApplyContent = Properties.Resources.APPLYTXT;
                btnModifyApplyContent2 = Properties.Resources.Cancel;
                // The HighLow checkbox setters read isModifySelected, so it must be true before
                // the user edits those boxes.
                isModifySelected = true;
            }
            else
            {
                // Editors are locked again only for alerts that are enabled; a disabled alert's
                // editor is already locked by its disable flag.
                if (!DisableAlertCheck) isValQtyEnable = false;
                if (!DisableAlertCheckForHighLow) isHighLowEnable = false;
                if (!DisableAlertCheckForHighLow)
                {
                    isChgPerEnv = false;
                    isChgPerValEnv = false;
                }
                BtnDisableAlertEnable = false;
                BtnDisableAlertCheckForHighLowEnable = false;
                isCustomScripEnable = false;
                btnModifyApplyContent = Properties.Resources.ModifyContent;
                btnModifyApplyContent2 = Properties.Resources.MODIFY_VALUE;
                isModifySelected = false;

                //1. Save all alert collection data.

                DirectoryInfo altCatcherConfigDirectory = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonConstants.ALERTCATCHERCONFIG)));
                // Deletes the file at the CommonConstants.ALERTCATCHERCONFIG path if it exists;
                // the keys below are written to MainWindowVM.AlertsINIPath.
                if (File.Exists(altCatcherConfigDirectory.ToString()))
                {
                    //Before writing the value just delete the file, so that empty lines are not written.
                    File.Delete(altCatcherConfigDirectory.ToString());
                }
                // Shared memory is refreshed before the INI keys are written.
                SetAlertMemory();

                TitleBarHelperClass.WritePrivateProfileString(CommonConstants.GROUPDATA, CommonConstants.DISABLE, DisableAlertCheck.ToString(), MainWindowVM.AlertsINIPath.ToString());
                TitleBarHelperClass.WritePrivateProfileString(CommonConstants.GROUPDATA, CommonConstants.SOUNDALERTDATA, SoundAlertCheck.ToString(), MainWindowVM.AlertsINIPath.ToString());
                TitleBarHelperClass.WritePrivateProfileString(CommonConstants.GROUPDATA, CommonConstants.ENABLEGROUPS, GroupAlertCheck.ToString(), MainWindowVM.AlertsINIPath.ToString());

                // Each rule is written as three keys: value, quantity and Both flag. Their names
                // are a prefix plus the group or profile name, with separate prefixes for groups
                // and market-watch profiles.
                if (LargeValQtyAlertCollection.Count > 0)
                {
                    for (int lv = 0; lv < LargeValQtyAlertCollection.Count; lv++)
                    {
                        string GroupName = string.Empty;
                        string GroupQty = string.Empty;
                        string GroupBothAlert = string.Empty;
                        // Group rules and market-watch rules use different key prefixes, so a
                        // group and a profile with the same name do not overwrite each other.
                        if (LargeValQtyAlertCollection[lv].IsSelectedGroup)
                        {
                            GroupName = CommonConstants.GROUPDATA_GROUPVALUEQTYVAL + LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty;
                            GroupQty = CommonConstants.GROUPDATA_GROUPVALUEQTYQTY + LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty;
                            GroupBothAlert = CommonConstants.GROUPDATA_GROUPVALUEQTYVALBOTH + LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty;
                        }
                        else
                        {
                            //Saving Market Watch as well.

                            GroupName = CommonConstants.GROUPDATA_MARKETWATCHVALUEQTYVAL + LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty;
                            GroupQty = CommonConstants.GROUPDATA_MARKETWATCHVALUEQTYQTY + LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty;
                            GroupBothAlert = CommonConstants.GROUPDATA_MARKETWATCHVALUEQTYVALBOTH + LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty;

                            // One shared key holds the profile name, so if several market-watch
                            // rows existed the last one written would win. Load_Alerts_Method
                            // reads only this key.
                            TitleBarHelperClass.WritePrivateProfileString(CommonConstants.GROUPDATA, CommonConstants.GROUPDATA_MARKETWATCHVALUEQTY, LargeValQtyAlertCollection[lv].GroupForLargeValueAndQty, MainWindowVM.AlertsINIPath.ToString());
                        }
                        TitleBarHelperClass.WritePrivateProfileString(CommonConstants.GROUPDATA, GroupName, LargeValQtyAlertCollection[lv].ValuesForGroup.ToString(), MainWindowVM.AlertsINIPath.ToString());
                        TitleBarHelperClass.WritePrivateProfileString(CommonConstants.GROUPDATA, GroupQty, LargeValQtyAlertCollection[lv].QtyForGroup.ToString(), MainWindowVM.AlertsINIPath.ToString());
                        TitleBarHelperClass.WritePrivateProfileString(CommonConstants.GROUPDATA, GroupBothAlert, LargeValQtyAlertCollection[lv].BothAlert.ToString(), MainWindowVM.AlertsINIPath.ToString());
                    }
                }
                // Each HighLow rule is written as up to five keys, named by prefix plus group
                // name, under the HIGHLOW section.
                TitleBarHelperClass.WritePrivateProfileString(CommonConstants.HIGHLOW, CommonConstants.DISABLE, DisableAlertCheckForHighLow.ToString(), MainWindowVM.AlertsINIPath.ToString());
                if (AlertSettHighLowCollection.Count > 0)
                {
                    for (int lv = 0; lv < AlertSettHighLowCollection.Count; lv++)
                    {
                        string GroupName = string.Empty;
                        string Group = string.Empty;
                        string HighLowPerChgValue = string.Empty;
                        string HighLowC52WK = string.Empty;
                        string UpperLower = string.Empty;
                        GroupName = CommonConstants.HIGHLOW_GROUP + AlertSettHighLowCollection[lv].Group;
                        Group = CommonConstants.HIGHLOW_GROUPC + AlertSettHighLowCollection[lv].Group;
                        HighLowPerChgValue = CommonConstants.HIGHLOW_GROUPPER + AlertSettHighLowCollection[lv].Group;
                        HighLowC52WK = CommonConstants.HIGHLOW_GROUP52Wk + AlertSettHighLowCollection[lv].Group;
                        UpperLower = CommonConstants.HIGHLOW_GROUPUL + AlertSettHighLowCollection[lv].Group;
                        TitleBarHelperClass.WritePrivateProfileString(CommonConstants.HIGHLOW, GroupName, AlertSettHighLowCollection[lv].HighLow, MainWindowVM.AlertsINIPath.ToString());
                        TitleBarHelperClass.WritePrivateProfileString(CommonConstants.HIGHLOW, Group, AlertSettHighLowCollection[lv].HighLowPerChgCheckValue, MainWindowVM.AlertsINIPath.ToString());
                        // A change value equal to CommonConstants.MARKETWATCHCONFIG is not
                        // written; the loader treats a missing key as that same default.
                        if (AlertSettHighLowCollection[lv].HighLowPerChg != CommonConstants.MARKETWATCHCONFIG)
                            TitleBarHelperClass.WritePrivateProfileString(CommonConstants.HIGHLOW, HighLowPerChgValue, AlertSettHighLowCollection[lv].HighLowPerChg, MainWindowVM.AlertsINIPath.ToString());
                        TitleBarHelperClass.WritePrivateProfileString(CommonConstants.HIGHLOW, HighLowC52WK, AlertSettHighLowCollection[lv].HighLow52Wk, MainWindowVM.AlertsINIPath.ToString());
                        TitleBarHelperClass.WritePrivateProfileString(CommonConstants.HIGHLOW, UpperLower, AlertSettHighLowCollection[lv].UpperLower, MainWindowVM.AlertsINIPath.ToString());
                    }
                }

                //Scrip Alert Save to Custom Scrip Alert table.
                TitleBarHelperClass.WritePrivateProfileString(CommonConstants.CUSTOMSCRIP, CommonConstants.SOUNDALERTDATA, SoundScripAlertCheck.ToString(), MainWindowVM.AlertsINIPath.ToString());
            }
        }

        /// <summary>
        /// Restores the value/quantity rules, the HighLow rules, the disable and sound flags, and
        /// the 4L6L and order-entry settings from the alerts INI file. It depends on the group and
        /// profile lists being filled first.
        /// </summary>
        public void Load_Alerts_Method()
        {
            string groupValQtyVal = string.Empty;
            string groupValQtyQty = string.Empty;
            string groupValQtyValB = string.Empty;
            string data = string.Empty;

            // One 255-character buffer is reused; each GetPrivateProfileString call overwrites it,
            // and its text is copied right after.
            StringBuilder str = new StringBuilder(255);//Static memory allocation, to handle buffer overflow as well.
            // CommonConstants.MARKETWATCHCONFIG is passed as the default for a missing key, and
            // later comparisons against it tell absent keys from stored values.
            TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, CommonConstants.DISABLE, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
            data = str.ToString();
            // Only a stored true changes anything. False or empty leaves the flag at its default,
            // and setting it true locks the editor.
            if (!string.IsNullOrEmpty(data))
            {
                if (Convert.ToBoolean(data))
                    DisableAlertCheck = true;
            }
            // Sound flag: an empty result means off. Assigning it also updates the static
            // VolQtySoundAlert.
            TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, CommonConstants.SOUNDALERTDATA, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
            data = str.ToString();
            if (!string.IsNullOrEmpty(data))
            {
                SoundAlertCheck = Convert.ToBoolean(data) ? true : false;
            }
            else
                SoundAlertCheck = false;

            TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, CommonConstants.ENABLEGROUPS, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
            data = str.ToString();
            if (!string.IsNullOrEmpty(data))
            {
                GroupAlertCheck = Convert.ToBoolean(data) ? true : false;
            }
            else
                GroupAlertCheck = false;
            //---Load the Groups for Large Value and Qty alert ---//
            TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, CommonConstants.GROUPDATA_MARKETWATCHVALUEQTY, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
            data = str.ToString();
            // At most one market-watch rule is stored, under the profile name kept in
            // GROUPDATA_MARKETWATCHVALUEQTY.
            if (data != null && data != CommonConstants.MARKETWATCHCONFIG)
            {
                groupValQtyVal = CommonConstants.GROUPDATA_MARKETWATCHVALUEQTYVAL + data;
                groupValQtyQty = CommonConstants.GROUPDATA_MARKETWATCHVALUEQTYQTY + data;
                groupValQtyValB = CommonConstants.GROUPDATA_MARKETWATCHVALUEQTYVALBOTH + data;
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, groupValQtyVal, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                groupValQtyVal = str.ToString();
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, groupValQtyQty, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                groupValQtyQty = str.ToString();
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, groupValQtyValB, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                groupValQtyValB = str.ToString();
                // A rule is created when any of its three keys exists; the missing parts keep the
                // model's defaults.
                if ((groupValQtyVal != null && groupValQtyVal != CommonConstants.MARKETWATCHCONFIG) ||
                    (groupValQtyQty != null && groupValQtyQty != CommonConstants.MARKETWATCHCONFIG) ||
                        (groupValQtyValB != null && groupValQtyValB != CommonConstants.MARKETWATCHCONFIG))
                {
                    LargeValueQtyModel grpvalmodel = new LargeValueQtyModel();
                    grpvalmodel.GroupForLargeValueAndQty = data;
                    if (groupValQtyVal != null && groupValQtyVal != CommonConstants.MARKETWATCHCONFIG)
                        grpvalmodel.ValuesForGroup = Convert.ToInt64(groupValQtyVal);
                    if (groupValQtyQty != null && groupValQtyQty != CommonConstants.MARKETWATCHCONFIG)
                        grpvalmodel.QtyForGroup = Convert.ToInt64(groupValQtyQty);
                    if (groupValQtyValB != null && groupValQtyValB != CommonConstants.MARKETWATCHCONFIG)
                        grpvalmodel.BothAlert = Convert.ToBoolean(groupValQtyValB);
                    if (grpvalmodel.BothAlert)
                        grpvalmodel.AlertTypeForLargeValQty = Properties.Resources.AT_BOTH;
                    else
                        grpvalmodel.AlertTypeForLargeValQty = Properties.Resources.AT_ANY;
                    // Marked as a market-watch rule, which drives its INI key prefix and the
                    // profile expansion in SetAlertMemory.
                    grpvalmodel.IsSelectedGroup = false;
                    // The rule is dropped when its profile file no longer exists in the
                    // market-watch folder, which is why the profile combo must be filled before
                    // this runs.
                    if (AlertScripProfilingCombo.Count > 0 && AlertScripProfilingCombo.Contains(data))
                        LargeValQtyAlertCollection.Add(grpvalmodel);
                }
            }

            // Group rules are looked up only for the current group names, so INI keys of groups no
            // longer in GroupWiseLimitDict are not read.
            foreach (string item in AlertSettComboGroup.ToList())
            {
                groupValQtyVal = string.Empty;
                groupValQtyQty = string.Empty;
                groupValQtyValB = string.Empty;
                groupValQtyVal = CommonConstants.GROUPDATA_GROUPVALUEQTYVAL + item;
                groupValQtyQty = CommonConstants.GROUPDATA_GROUPVALUEQTYQTY + item;
                groupValQtyValB = CommonConstants.GROUPDATA_GROUPVALUEQTYVALBOTH + item;
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, groupValQtyVal, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                groupValQtyVal = str.ToString();
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, groupValQtyQty, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                groupValQtyQty = str.ToString();
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.GROUPDATA, groupValQtyValB, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                groupValQtyValB = str.ToString();
                if ((groupValQtyVal != null && groupValQtyVal != CommonConstants.MARKETWATCHCONFIG) ||
                    (groupValQtyQty != null && groupValQtyQty != CommonConstants.MARKETWATCHCONFIG) ||
                        (groupValQtyValB != null && groupValQtyValB != CommonConstants.MARKETWATCHCONFIG))
                {
                    LargeValueQtyModel grpvalmodel = new LargeValueQtyModel();
                    grpvalmodel.GroupForLargeValueAndQty = item;
                    if (groupValQtyVal != null && groupValQtyVal != CommonConstants.MARKETWATCHCONFIG)
                        grpvalmodel.ValuesForGroup = Convert.ToInt64(groupValQtyVal);
                    if (groupValQtyQty != null && groupValQtyQty != CommonConstants.MARKETWATCHCONFIG)
                        grpvalmodel.QtyForGroup = Convert.ToInt64(groupValQtyQty);
                    if (groupValQtyValB != null && groupValQtyValB != CommonConstants.MARKETWATCHCONFIG)
                        grpvalmodel.BothAlert = Convert.ToBoolean(groupValQtyValB);
                    if (grpvalmodel.BothAlert)
                        grpvalmodel.AlertTypeForLargeValQty = Properties.Resources.AT_BOTH;
                    else
                        grpvalmodel.AlertTypeForLargeValQty = Properties.Resources.AT_ANY;
                    // Marked as a group rule; the group prefix in its key names matches this flag.
                    grpvalmodel.IsSelectedGroup = true;
                    LargeValQtyAlertCollection.Add(grpvalmodel);
                }
            }

            //---Load the Group for HighLow Price/Qty Chg alert ---//
            TitleBarHelperClass.GetPrivateProfileString(CommonConstants.HIGHLOW, CommonConstants.DISABLE, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
            data = str.ToString();
            // Same one-way rule as the value/quantity disable flag: only a stored true disables
            // the HighLow alert.
            if (!string.IsNullOrEmpty(data))
            {
                if (Convert.ToBoolean(data))
                    DisableAlertCheckForHighLow = true;
            }
            // For each group, the five HighLow keys are read and a rule is created when any of
            // them is present. Fields not found keep the model defaults.
            foreach (string item in AlertSettComboGroup.ToList())
            {
                string groupName1 = string.Empty;
                string Group1 = string.Empty;
                string Group1PChgValue = string.Empty;
                string Group1C52Wk = string.Empty;
                string Group1U_L = string.Empty;
                string Group2 = string.Empty;
                string Group3 = string.Empty;
                string Group3PChgValue = string.Empty;
                string Group3C52Wk = string.Empty;
                string Group3U_L = string.Empty;
                groupName1 = CommonConstants.HIGHLOW_GROUP + item;
                Group1 = CommonConstants.HIGHLOW_GROUPC + item;
                Group1PChgValue = CommonConstants.HIGHLOW_GROUPPER + item;
                Group1C52Wk = CommonConstants.HIGHLOW_GROUP52Wk + item;
                Group1U_L = CommonConstants.HIGHLOW_GROUPUL + item;

                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.HIGHLOW, groupName1, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                Group3 = str.ToString();
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.HIGHLOW, Group1, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                Group2 = str.ToString();
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.HIGHLOW, Group1PChgValue, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                Group3PChgValue = str.ToString();
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.HIGHLOW, Group1C52Wk, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                Group3C52Wk = str.ToString();
                TitleBarHelperClass.GetPrivateProfileString(CommonConstants.HIGHLOW, Group1U_L, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
                Group3U_L = str.ToString();

                if ((Group3 != null && Group3 != CommonConstants.MARKETWATCHCONFIG) ||
                    (Group2 != null && Group2 != CommonConstants.MARKETWATCHCONFIG) ||
                        (Group3PChgValue != null && Group3PChgValue != CommonConstants.MARKETWATCHCONFIG) ||
                            (Group3C52Wk != null && Group3C52Wk != CommonConstants.MARKETWATCHCONFIG) ||
                                (Group3U_L != null && Group3U_L != CommonConstants.MARKETWATCHCONFIG))
                {
                    HighLowAlertModel grphlmodel = new HighLowAlertModel();
                    grphlmodel.Group = item;
                    if (Group3 != null && Group3 != CommonConstants.MARKETWATCHCONFIG)
                        grphlmodel.HighLow = Group3;
                    if (Group2 != null && Group2 != CommonConstants.MARKETWATCHCONFIG)
                        grphlmodel.HighLowPerChgCheckValue = Group2;
                    if (Group3PChgValue != null && Group3PChgValue != CommonConstants.MARKETWATCHCONFIG)
                        grphlmodel.HighLowPerChg = Group3PChgValue;
                    if (Group3C52Wk != null && Group3C52Wk != CommonConstants.MARKETWATCHCONFIG)
                        grphlmodel.HighLow52Wk = Group3C52Wk;
                    if (Group3U_L != null && Group3U_L != CommonConstants.MARKETWATCHCONFIG)
                        grphlmodel.UpperLower = Group3U_L;
                    // Loaded rules are appended without a duplicate check; each group is visited
                    // once, so there is at most one rule per group.
                    AlertSettHighLowCollection.Add(grphlmodel);
                }
            }

            //---Load Scrip Alert Sound Trigger flag -- Scrip Alert replaces to Custom Scrip Alert ---//
            TitleBarHelperClass.GetPrivateProfileString(CommonConstants.CUSTOMSCRIP, CommonConstants.SOUNDALERTDATA, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
            data = str.ToString();
            if (!string.IsNullOrEmpty(data))
            {
                SoundScripAlertCheck = Convert.ToBoolean(data) ? true : false;
            }
            else
                SoundScripAlertCheck = false;
            //NEw--Disasble LM&L for 4L6L session
            TitleBarHelperClass.GetPrivateProfileString(CommonConstants.ENABLELM, CommonConstants.ENABLE4L6LKEY, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
            data = str.ToString();
            // Assigning Enable4L6LCheck also writes the INI key and the shared-memory flag, so
            // loading re-saves the value it just read.
            if (!string.IsNullOrEmpty(data))
            {
                Enable4L6LCheck = Convert.ToBoolean(data) ? true : false;
            }
            else
                Enable4L6LCheck = false;

            //Enable Order Entry
            TitleBarHelperClass.GetPrivateProfileString(CommonConstants.ENABLELM, CommonConstants.ENABLEORDERENTRYKEY, CommonConstants.MARKETWATCHCONFIG, str, 255, MainWindowVM.AlertsINIPath.ToString());
            data = str.ToString();
            if (!string.IsNullOrEmpty(data))
            {
                // Defaults to true when the key yields empty text; assigning it writes the value
                // back to the INI file.
                EnableOrderEntryCheck = Convert.ToBoolean(data) ? true : false;
            }
            else
                EnableOrderEntryCheck = true;
        }

        /// <summary>
        /// Lets the user pick a font for the two grids of the open AlertCatcher window, applies it,
        /// resizes the columns and saves the choice to the default CPR settings.
        /// </summary>
        public static void FontSelection()
        {
            AlertCatcher alert = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
            DataGrid dataGridView = alert.dgAlertScrip;
            DataGrid dataGridView1 = alert.dgAlertSetings;
            System.Windows.Forms.FontDialog fontDialog = new System.Windows.Forms.FontDialog();
            // The dialog starts with the saved font family when the CPR file exists and holds one.
            if (File.Exists(MainWindowVM.CPRPath.ToString()))
            {
                System.Drawing.FontConverter fnt = new System.Drawing.FontConverter();
                string bgwrsfont = MainWindowVM.ParserDefaultCPR.GetSetting(CommonConstants.WINDOW, CommonConstants.W_FONTFAMILY);
                if (bgwrsfont != null)
                    fontDialog.Font = fnt.ConvertFromString(bgwrsfont) as System.Drawing.Font;
            }
            fontDialog.ShowEffects = false;
            // Any result other than Cancel applies the font.
            if (fontDialog.ShowDialog() != System.Windows.Forms.DialogResult.Cancel)
            {
                dataGridView.FontFamily = new System.Windows.Media.FontFamily(fontDialog.Font.Name);
                // The font dialog works in points and WPF in units of 1/96 inch, so the size is
                // multiplied by 96/72: 12 pt becomes 16.
                dataGridView.FontSize = fontDialog.Font.Size * 96.0 / 72.0;
                dataGridView.FontWeight = fontDialog.Font.Bold ? FontWeights.Bold : FontWeights.Regular;
                dataGridView.FontStyle = fontDialog.Font.Italic ? FontStyles.Italic : FontStyles.Normal;
                dataGridView1.FontFamily = new System.Windows.Media.FontFamily(fontDialog.Font.Name);
                dataGridView1.FontSize = fontDialog.Font.Size * 96.0 / 72.0;
                dataGridView1.FontWeight = fontDialog.Font.Bold ? FontWeights.Bold : FontWeights.Regular;
                dataGridView1.FontStyle = fontDialog.Font.Italic ? FontStyles.Italic : FontStyles.Normal;

                foreach (var column in dataGridView.Columns)
                {
                    // Setting the width to 0, updating the layout and then returning to
                    // SizeToCells forces each column to re-measure itself with the new font.
                    column.Width = 0.0; ;
                    dataGridView.UpdateLayout();
                    column.Width = new DataGridLength(1, DataGridLengthUnitType.SizeToCells);
                }

                foreach (var column in dataGridView1.Columns)
                {
                    column.Width = 0.0; ;
                    dataGridView1.UpdateLayout();
                    column.Width = new DataGridLength(1, DataGridLengthUnitType.SizeToCells);
                }

                // The first grid's values are saved; both grids got the same font above. The
                // stored size is already in WPF units, and DefaultFontSelection uses it as it is.
                MainWindowVM.ParserDefaultCPR.AddSetting(CommonConstants.WINDOW, CommonConstants.W_FONTFAMILY, dataGridView.FontFamily.Source);
                MainWindowVM.ParserDefaultCPR.AddSetting(CommonConstants.WINDOW, CommonConstants.W_FONTSIZE, dataGridView.FontSize.ToString());
                MainWindowVM.ParserDefaultCPR.AddSetting(CommonConstants.WINDOW, CommonConstants.W_FONTWEIGHT, dataGridView.FontWeight.ToString());
                MainWindowVM.ParserDefaultCPR.AddSetting(CommonConstants.WINDOW, CommonConstants.W_FONTSTYLE, dataGridView.FontStyle.ToString());
                MainWindowVM.ParserDefaultCPR.SaveSettings();
            }
            fontDialog.Dispose();
        }

        /// <summary>
        /// Applies the saved font to both grids of the open AlertCatcher window; it throws if that
        /// window is not open.
        /// </summary>
        public static void ApplyDefaultStyle()
        {
            DefaultFontSelection(Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault().dgAlertScrip);
            DefaultFontSelection(Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault().dgAlertSetings);
        }

        /// <summary>
        /// Applies the saved font settings to one grid. Each missing setting falls back to a
        /// constant or resource default.
        /// </summary>
        public static void DefaultFontSelection(DataGrid dataGridView1)
        {
            DataGrid dataGridView = dataGridView1;
            // Each setting is read twice, once for the null test and once for the value.
            string fontFamily = MainWindowVM.ParserDefaultCPR.GetSetting(CommonConstants.WINDOW, CommonConstants.W_FONTFAMILY) != null ? MainWindowVM.ParserDefaultCPR.GetSetting(CommonConstants.WINDOW, CommonConstants.W_FONTFAMILY) : CommonConstants.SAMPLEVALUE;
            string fontSize = MainWindowVM.ParserDefaultCPR.GetSetting(CommonConstants.WINDOW, CommonConstants.W_FONTSIZE) != null ? MainWindowVM.ParserDefaultCPR.GetSetting(CommonConstants.WINDOW, CommonConstants.W_FONTSIZE) : CommonConstants.FOURTEEN;
            string fontWeight = MainWindowVM.ParserDefaultCPR.GetSetting(CommonConstants.WINDOW, CommonConstants.W_FONTWEIGHT) != null ? MainWindowVM.ParserDefaultCPR.GetSetting(CommonConstants.WINDOW, CommonConstants.W_FONTWEIGHT) : CommonConstants.REGULAR_EXPRESSION;
            string fontStyle = MainWindowVM.ParserDefaultCPR.GetSetting(CommonConstants.WINDOW, CommonConstants.W_FONTSTYLE) != null ? MainWindowVM.ParserDefaultCPR.GetSetting(CommonConstants.WINDOW, CommonConstants.W_FONTSTYLE) : Properties.Resources.FONTSTYLE;
            dataGridView.FontFamily = new System.Windows.Media.FontFamily(fontFamily);
            // The stored size is already in WPF units because FontSelection saved the converted
            // value.
            dataGridView.FontSize = Convert.ToDouble(fontSize);
            if (!string.IsNullOrEmpty(fontWeight))
            {
                // "Bold" matches what FontSelection stores for a bold font. The
                // CommonConstants.REGULAR_EXPRESSION value, also the fallback when no weight is
                // saved, gives SemiBold, and any other value gives Regular.
                if (fontWeight == "Bold")
                {
                    dataGridView.FontWeight = FontWeights.Bold;
                }
                else if (fontWeight == CommonConstants.REGULAR_EXPRESSION)
                {
                    dataGridView.FontWeight = FontWeights.SemiBold;
                }
                else
                {
                    dataGridView.FontWeight = FontWeights.Regular;
                }
            }
            if (!string.IsNullOrEmpty(fontStyle))
            {
                // "Italic" matches what FontSelection stores for an italic font; any other value
                // gives Normal.
                if (fontStyle == "Italic")
                {
                    dataGridView.FontStyle = FontStyles.Italic;
                }
                else
                {
                    dataGridView.FontStyle = FontStyles.Normal;
                }
            }
        }

        /// <summary>
        /// Copies the alert history CSV from the ALERTHISTORY folder to a location the user
        /// chooses. The button stays disabled while this runs.
        /// </summary>
        public void AlertHistory_Show()
        {
            // Re-enabled in the finally block, so the button comes back even after an error.
            AlertHistoryBtnEnable = false;
            DirectoryInfo altDirectory = null;
            string originalFilePath = string.Empty;
            string saveFilePath = string.Empty;
            string historyFile = string.Empty;
            historyFile = Properties.Resources.NSEPreOpenOrdHistory + ".csv";
            try
            {
                altDirectory = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonConstants.ALERTHISTORY)));
                if (!Directory.Exists(altDirectory.ToString()))
                {
                    Directory.CreateDirectory(altDirectory.ToString());
                }
                // The folder path and file name are concatenated directly, without Path.Combine.
                originalFilePath = altDirectory.ToString() + historyFile;
                if (File.Exists(originalFilePath))
                {
                    SaveFileDialog saveFileDialog1 = new SaveFileDialog();
                    saveFileDialog1.DefaultExt = CommonConstants.FILETYPE_CSV;
                    saveFileDialog1.Filter = Properties.Resources.HISTORY_SAVE_EXTENSION;
                    bool? result = saveFileDialog1.ShowDialog();
                    saveFilePath = saveFileDialog1.FileName.ToString();
                    if (result == true)
                    {
                        // The paths are compared as plain strings, case included; choosing the
                        // source file itself is refused so that the copy does not target its own
                        // source.
                        if (string.Compare(originalFilePath, saveFilePath) == 0)
                            MessageBox.Show(Properties.Resources.SAVING_ERR + historyFile, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                        else
                        {
                            // Overwrites an existing file at the chosen destination.
                            File.Copy(originalFilePath, saveFilePath, true);
                            MessageBox.Show(Properties.Resources.FILE_SAVED + saveFileDialog1.FileName.ToString() + Properties.Resources.PATH, Properties.Resources.SUCCESS, MessageBoxButton.OK, MessageBoxImage.Information);
                        }
                    }
                }
                else
                {
                    MessageBox.Show(Properties.Resources.HISTORY_ALERT, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
                }
            }
            catch (IOException ioException)
            {
                ExceptionUtility.LogError(ioException);
                MessageBox.Show(Properties.Resources.ERR_IOEXCEPTION, Properties.Resources.WARNING_MSG, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
                MessageBox.Show(Properties.Resources.ERROR_ENCOUNTERED, Properties.Resources.INFO, MessageBoxButton.OK, MessageBoxImage.Error);
            }
            finally
            {
                AlertHistoryBtnEnable = true;
            }
        }
    }
}

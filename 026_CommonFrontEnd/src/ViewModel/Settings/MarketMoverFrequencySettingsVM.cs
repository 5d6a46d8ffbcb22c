/*
 * Backs a settings window for the market mover frequency. It reads a stored value from the INI
 * file at MainWindowVM.TwsINIPath and shows it as editable text. On save it checks that the value
 * is 1 to 99, writes it through MainWindowVM.parser and copies it into
 * UtilityApplicationDetails.GetInstance.MarketMoverFrequency. The four enable flags are static, so
 * all instances share them and raise StaticPropertyChanged. Modify opens editing; Save, Cancel and
 * Esc end it, and Cancel and Esc also reload the stored value before closing the window.
 */
using System;
using System.ComponentModel;
using System.Linq;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.ViewModel.Settings
{
    class MarketMoverFrequencySettingsVM : INotifyPropertyChanged
    {
        /// <summary>
        /// These hold bool.TrueString or bool.FalseString, not a bool. Any instance that sets one
        /// changes it for every open view of this model.
        /// </summary>
        private static string ctrEnable;
        private static string btnModifyEnable;
        private static string btnSaveEnable;
        private static string btnCancelEnable;

        /// <summary>
        /// Each command is created on first access and cached here, so a property always hands back
        /// the same RelayCommand instance.
        /// </summary>
        private RelayCommand _BoltSettingClosing,
             _txtMarketReportFreqencyChange,
            _btnModify,
            _btnSave,
            _btnCancel,
            _CloseOnEsc;

        /// <summary>
        /// LoadSettings overwrites this starting text only when the INI lookup returns a non-empty
        /// value.
        /// </summary>
        private string marketReportFreqency = b.wn.싰싗();
        private bool isEnabledMarketReportFreqency = false;

        public string txtMarketReportFreqency { get { return this.marketReportFreqency; } set { this.marketReportFreqency = value; OnPropertyChanged(b.wn.싯싘()); } }
        public bool IsEnabledMarketReportFreqency { get { return isEnabledMarketReportFreqency = false; } set { isEnabledMarketReportFreqency = value; OnPropertyChanged(b.wn.싯슺()); } }
        public static string CtrEnable { get { return ctrEnable; } set { ctrEnable = value; OnStaticPropertyChanged(b.wn.싃싌()); } }
        public static string BtnModifyEnable { get { return btnModifyEnable; } set { btnModifyEnable = value; OnStaticPropertyChanged(b.wn.싯쌁()); } }
        public static string BtnSaveEnable { get { return btnSaveEnable; } set { btnSaveEnable = value; OnStaticPropertyChanged(b.wn.싃스()); } }
        public static string BtnCancelEnable { get { return btnCancelEnable; } set { btnCancelEnable = value; OnStaticPropertyChanged(b.wn.싃싼()); } }
        /// <summary>
        /// Starts with an empty handler, so raising it never needs a subscriber. The sender is null
        /// because the properties it reports are static.
        /// </summary>
        public static event System.EventHandler<System.ComponentModel.PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        public RelayCommand BoltSettingClosing { get { return this._BoltSettingClosing ?? (this._BoltSettingClosing = new RelayCommand(this.HideWindow)); } }
        public RelayCommand txtMarketReportFreqencyChange { get { return this._txtMarketReportFreqencyChange ?? (this._txtMarketReportFreqencyChange = new RelayCommand(this.FrequencyTextChanged)); } }
        public RelayCommand btnModify_Click { get { return this._btnModify ?? (this._btnModify = new RelayCommand(this.Modify)); } }
        public RelayCommand btnSave_Click { get { return this._btnSave ?? (this._btnSave = new RelayCommand(this.Save)); } }
        public RelayCommand btnCancel_Click { get { return this._btnCancel ?? (this._btnCancel = new RelayCommand(this.Cancel)); } }
        public RelayCommand CloseOnEsc { get { return this._CloseOnEsc ?? (this._CloseOnEsc = new RelayCommand(a => this.CloseWindow())); } }
        /// <summary>
        /// Loads the stored value first, then puts the view in read-only mode with only Modify
        /// enabled. Because the flags are static, building a new instance also resets them for
        /// existing ones.
        /// </summary>
        public MarketMoverFrequencySettingsVM()
        {
            LoadSettings();
            CtrEnable = bool.FalseString;
            BtnModifyEnable = bool.TrueString;
            BtnCancelEnable = bool.FalseString;
            BtnSaveEnable = bool.FalseString;
        }

        private void FrequencyTextChanged(object a)
        {
            // Rewrites the text through a regex whose pattern and replacement come from the b.wn
            // calls. Assigning through the property raises PropertyChanged, so the bound text box
            // shows the result.
            this.txtMarketReportFreqency = System.Text.RegularExpressions.Regex.Replace(txtMarketReportFreqency, b.wn.쌢슧(), b.wn.슱());
        }

        private void LoadSettings()
        {
            // Builds a fresh IniParser on the same path for each call, separate from the
            // MainWindowVM.parser instance that Save writes through.
            CommonFrontEnd.Common.IniParser parser = new CommonFrontEnd.Common.IniParser(CommonFrontEnd.ViewModel.MainWindowVM.TwsINIPath.ToString());
            if (!string.IsNullOrEmpty(parser.GetSetting(b.wn.싯싣(), b.wn.싯싊())))
                txtMarketReportFreqency = parser.GetSetting(b.wn.싯싣(), b.wn.싯싊()).Trim();

            // Convert.ToInt16 throws on text that is not a whole number in the Int16 range. For
            // example, "45" sets MarketMoverFrequency to 45.
            if (!string.IsNullOrEmpty(txtMarketReportFreqency))
                CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MarketMoverFrequency = Convert.ToInt16(txtMarketReportFreqency.Trim());
        }

        private static void OnStaticPropertyChanged(string a)
        {
            StaticPropertyChanged?.Invoke(null, new System.ComponentModel.PropertyChangedEventArgs(a));
        }

        private void OnPropertyChanged(string a = "")
        {
            if (this.PropertyChanged != null)
            {
                System.ComponentModel.PropertyChangedEventArgs e = new System.ComponentModel.PropertyChangedEventArgs(a);
                this.PropertyChanged(this, e);
            }
        }

        /// <summary>
        /// Enables the text control and all three buttons, including Modify itself.
        /// </summary>
        private void Modify(object a)
        {
            BtnModifyEnable = bool.TrueString;
            BtnCancelEnable = bool.TrueString;
            BtnSaveEnable = bool.TrueString;
            CtrEnable = bool.TrueString;
        }

        private void Save(object a)
        {
            // On failure nothing is written and the edit-mode flags stay as they are, so the user
            // can correct the value.
            if (!this.ValidateFrequency()) return;

            // The value goes into the shared MainWindowVM.parser, and that parser's contents are
            // then saved to TwsINIPath.
            CommonFrontEnd.ViewModel.MainWindowVM.parser.AddSetting(b.wn.싯싣(), b.wn.싯싊(), txtMarketReportFreqency);
            CommonFrontEnd.ViewModel.MainWindowVM.parser.SaveSettings(CommonFrontEnd.ViewModel.MainWindowVM.TwsINIPath.ToString());

            // Validation has already guaranteed a value from 1 to 99, so this check always passes
            // here and the Int16 conversion cannot overflow. Trim is still needed because
            // int.TryParse accepts surrounding spaces, so " 30 " passes and is applied as 30.
            if (!string.IsNullOrEmpty(txtMarketReportFreqency))
                CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MarketMoverFrequency = Convert.ToInt16(txtMarketReportFreqency.Trim());

            // Returns the view to read-only mode, the same state the constructor sets.
            CtrEnable = bool.FalseString;
            BtnModifyEnable = bool.TrueString;
            BtnSaveEnable = bool.FalseString;
            BtnCancelEnable = bool.FalseString;
        }

        /// <summary>
        /// Both failure paths show the same message and icon and return false, so the caller only
        /// learns pass or fail.
        /// </summary>
        private bool ValidateFrequency()
        {
            int frequency = 0;

            if (string.IsNullOrEmpty(this.txtMarketReportFreqency))
            {
                System.Windows.Forms.MessageBox.Show(b.wn.싯심(), b.wn.싧싘(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
                return false;
            }
            else
            {
                // Non-numeric or too large text, for example "abc" or "40000", fails to parse or
                // falls outside the range check below.
                // Accepted range is 1 to 99 inclusive; 0, negatives and 100 upward are rejected
                // with the same message as an empty value.
                if (!int.TryParse(this.txtMarketReportFreqency, out frequency) || frequency <= 0 || frequency > 99)
                {
                    System.Windows.Forms.MessageBox.Show(b.wn.싯심(), b.wn.싧싘(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
                    return false;
                }
            }

            return true;
        }

        private void CloseWindow()
        {
            // Both branches take the same steps: turn editing off, re-enable Modify and reload the
            // stored value, discarding unsaved text. The Save and Cancel flags are left as they
            // were.
            if (CtrEnable == bool.TrueString)
            {
                CtrEnable = bool.FalseString;
                BtnModifyEnable = bool.TrueString;
                LoadSettings();
            }
            else
            {
                CtrEnable = bool.FalseString;
                BtnModifyEnable = bool.TrueString;
                LoadSettings();
            }
            // Closes only the first MarketReportFrequencySetting among the application's open
            // windows, and does nothing if none is open.
            CommonFrontEnd.View.Settings.MarketReportFrequencySetting Window1 = System.Windows.Application.Current.Windows.OfType<CommonFrontEnd.View.Settings.MarketReportFrequencySetting>().FirstOrDefault();
            if (Window1 != null)
            {
                Window1.Close();
            }
        }
        /// <summary>
        /// Takes the same steps as CloseWindow, but runs as a command that receives a parameter.
        /// </summary>
        private void Cancel(object a)
        {
            if (CtrEnable == bool.TrueString)
            {
                CtrEnable = bool.FalseString;
                BtnModifyEnable = bool.TrueString;
                LoadSettings();
            }
            else
            {
                CtrEnable = bool.FalseString;
                BtnModifyEnable = bool.TrueString;
                LoadSettings();
            }
            CommonFrontEnd.View.Settings.MarketReportFrequencySetting Window1 = System.Windows.Application.Current.Windows.OfType<CommonFrontEnd.View.Settings.MarketReportFrequencySetting>().FirstOrDefault();
            if (Window1 != null)
            {
                Window1.Close();
            }

        }
        /// <summary>
        /// Hides instead of closing, and does not reload, so the window and any edited text survive
        /// until it is shown again.
        /// </summary>
        private void HideWindow(object a)
        {
            CommonFrontEnd.View.Settings.MarketReportFrequencySetting Window1 = System.Windows.Application.Current.Windows.OfType<CommonFrontEnd.View.Settings.MarketReportFrequencySetting>().FirstOrDefault();
            if (Window1 != null)
            {
                Window1.Hide();
            }
        }
    }

}

/*
 * Edits the order slicing limits (max value, disclosed quantity percentage, retention type and
 * input parameter) in a dialog and writes them to an INI file. On construction the view model
 * copies the current values from OrderSlicingVM.GetInstance. On save it validates them, pushes
 * them back to that shared instance, writes each one under the OrderSlicingSetting section and
 * saves the file. After the confirmation box it closes the dialog and has OrderSlicingViewModel
 * clear its fields and refresh. The Escape command hides the dialog without saving anything.
 */
using System;
using System.IO;
using System.Linq;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.View.Order;
using static CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel;

namespace CommonFrontEnd.ViewModel.Order
{
    // The slicing limits the slicing window reads (슥.UtilityHelper, also read there as SettingModel).
    using OrderSlicingVM = 슥.UtilityHelper;
    public class OrderSlicingSettingViewModel : BaseViewModel
    {
        public static OrderSlicingSettingView orderSlicingSettingView = null;
        /// <summary>
        /// Resolves to Config\OrderSlicingSetting.ini two directories above the process's current
        /// directory, so the file's location depends on where the application was started from.
        /// </summary>
        public static DirectoryInfo directoryInfoPath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"..\..\Config\OrderSlicingSetting.ini")));
        /// <summary>
        /// Shared by every instance; the saving OnSave adds the four entries to it and then calls
        /// SaveSettings.
        /// </summary>
        public static IniParser iniParser = new IniParser(directoryInfoPath.ToString());

        #region Public Properties
        public static OrderSlicingSettingViewModel _getinstance;

        /// <summary>
        /// Created on first read and reused afterwards; the constructor is public, so other
        /// instances can still be created directly.
        /// </summary>
        public static OrderSlicingSettingViewModel GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new OrderSlicingSettingViewModel();
                }

                return _getinstance;
            }
        }
        private long? _maxValue;

        public long? MaxValue
        {
            get
            {
                return _maxValue;
            }
            set
            {
                _maxValue = value;
                NotifyPropertyChanged("MaxValue");
            }
        }

        private long? _disclosedQuantityPercentage;

        public long? DisclosedQuantityPercentage
        {
            get
            {
                return _disclosedQuantityPercentage;
            }
            set
            {
                _disclosedQuantityPercentage = value;
                NotifyPropertyChanged("DisclosedQuantityPercentage");
            }
        }

        private EnumListItemCollection<RetType> retaintaionTypeList = new EnumListItemCollection<RetType>();

        public EnumListItemCollection<RetType> RetaintaionTypeList
        {
            get
            {
                return retaintaionTypeList;
            }
        }

        private RetType _selectedRetaintionType;

        public RetType SelectedRetaintionType
        {
            get
            {
                return _selectedRetaintionType;
            }
            set
            {
                _selectedRetaintionType = value;
                NotifyPropertyChanged("SelectedRetaintionType");
            }
        }

        private EnumListItemCollection<InputParameter> inputParameterList = new EnumListItemCollection<InputParameter>();

        public EnumListItemCollection<InputParameter> InputParameterList
        {
            get
            {
                return inputParameterList;
            }
        }

        private InputParameter _selectedInputParameter;

        public InputParameter SelectedInputParameter
        {
            get
            {
                return _selectedInputParameter;
            }
            set
            {
                _selectedInputParameter = value;
                NotifyPropertyChanged("SelectedInputParameter");
            }
        }
        #endregion

        #region Command
        private RelayCommand saveCommand;

        public RelayCommand SaveCommand
        {
            get
            {
                // Built once on first read; executing it runs the validating OnSave overload,
                // which does not use the command parameter.
                return saveCommand ?? (saveCommand = new RelayCommand((a) => OnSave(a)));
            }
        }
        private RelayCommand closeWindowOnEscCommand;

        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                // Runs CloseWindow, which hides the dialog without touching the shared values or
                // the INI file.
                return closeWindowOnEscCommand ?? (closeWindowOnEscCommand = new RelayCommand((a) => CloseWnd(a)));
            }
        }

        #endregion

        public OrderSlicingSettingViewModel()
        {
            InitImportantProperty();
        }

        #region initial
        private void InitImportantProperty()
        {
            // Fills the form from the shared values so the dialog opens showing the limits
            // currently in use.
            OnSave();
        }

        /// <summary>
        /// This parameterless overload only reads: it copies all four values from
        /// OrderSlicingVM.GetInstance into the bound properties, and each assignment raises change
        /// notification.
        /// </summary>
        private void OnSave()
        {
            MaxValue = OrderSlicingVM.GetInstance.MaxValue;
            DisclosedQuantityPercentage = OrderSlicingVM.GetInstance.DisclosedQuantityPercentage;
            SelectedRetaintionType = OrderSlicingVM.GetInstance.SelectedRetaintionType;
            SelectedInputParameter = OrderSlicingVM.GetInstance.SelectedInputParameter;
        }

        #endregion

        #region ICommand Functions

        private void OnSave(object a)
        {
            // CloseWnd() only validates and reports an error; when it returns false, nothing is
            // written and the dialog stays open.
            if (CloseWnd())
            {
                // Validation has already rejected null for both values, so .Value cannot throw
                // here.
                OrderSlicingVM.GetInstance.MaxValue = MaxValue.Value;
                OrderSlicingVM.GetInstance.DisclosedQuantityPercentage = DisclosedQuantityPercentage.Value;
                OrderSlicingVM.GetInstance.SelectedRetaintionType = SelectedRetaintionType;
                OrderSlicingVM.GetInstance.SelectedInputParameter = SelectedInputParameter;

                // Values are read back from the shared instance, so the INI file matches what was
                // just assigned; the two enum values are stored as their ToString() text.
                iniParser.AddSetting("OrderSlicingSetting", "MaxValue", OrderSlicingVM.GetInstance.MaxValue.ToString());
                iniParser.AddSetting("OrderSlicingSetting", "DisclosedQuantityPercentage", OrderSlicingVM.GetInstance.DisclosedQuantityPercentage.ToString());
                iniParser.AddSetting("OrderSlicingSetting", "SelectedRetaintionType", OrderSlicingVM.GetInstance.SelectedRetaintionType.ToString());
                iniParser.AddSetting("OrderSlicingSetting", "SelectedInputParameter", OrderSlicingVM.GetInstance.SelectedInputParameter.ToString());

                // Persists the entries added above to the path given when the parser was created.
                iniParser.SaveSettings();

                System.Windows.MessageBoxResult result = System.Windows.MessageBox.Show("Changes Saved Successfully.", "Order Slicing Setting", System.Windows.MessageBoxButton.OK);
                if (result == System.Windows.MessageBoxResult.OK)
                {
                    var window = System.Windows.Application.Current.Windows
                        .OfType<OrderSlicingSettingView>()
                        .FirstOrDefault();

                    // The save path closes the dialog, whereas the Escape path only hides it; the
                    // slicing window is then flagged, cleared and refreshed so that it picks up
                    // the new limits.
                    window?.Close();
                    OrderSlicingViewModel.GetInstance.IsSettingChanged = true;
                    OrderSlicingViewModel.GetInstance.ClearField();
                    OrderSlicingViewModel.GetInstance.refreshDelegate();
                }
            }
        }

        private void CloseWnd(object a)
        {
            CloseWindow();
        }

        /// <summary>
        /// Validates the form and shows the first failing rule in a message box. The checks run in
        /// order, so MaxValue 0 reports "less than 1" and MaxValue 1000 reports "greater than 999".
        /// With a valid MaxValue, a percentage of 5 passes the null/zero check but fails the 10 to
        /// 100 range.
        /// </summary>
        bool CloseWnd()
        {
            bool isValid = true;

            string errorMessage = string.Empty;

            if (MaxValue == null || MaxValue <= 0)
            {
                isValid = false;
                errorMessage = "Max Value shouldn't be less than 1.";
            }
            else if (MaxValue > 999)
            {
                isValid = false;
                errorMessage = "Max Value shouldn't be greater than 999.";
            }
            else if (DisclosedQuantityPercentage == null || DisclosedQuantityPercentage <= 0)
            {
                isValid = false;
                errorMessage = "Disclosed Quantity Percentage shouldn't be less than 1.";
            }
            else if (DisclosedQuantityPercentage < 10 || DisclosedQuantityPercentage > 100)
            {
                isValid = false;
                errorMessage = "Disclosed Quantity Percentage must be between 10 and 100.";
            }

            if (!string.IsNullOrWhiteSpace(errorMessage))
            {
                System.Windows.MessageBox.Show(errorMessage, "OrderSlicing");
            }

            return isValid;
        }

        void CloseWindow()
        {
            // Finds the dialog among the application's open windows and stores it in the static
            // field, instead of relying on an earlier value of that field.
            orderSlicingSettingView = System.Windows.Application.Current.Windows
                                        .OfType<OrderSlicingSettingView>()
                                        .FirstOrDefault();

            CommonFunctions.SetWindowsLocation(orderSlicingSettingView);
            // Re-enables and activates the owner, so the window that opened the dialog gets input
            // back.
            if (orderSlicingSettingView.Owner != null)
            {
                orderSlicingSettingView.Owner.IsEnabled = true;
                orderSlicingSettingView.Owner.Focus();
                orderSlicingSettingView.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(orderSlicingSettingView?.Name);
            // Hide keeps the window object alive, so it can be shown again later.
            orderSlicingSettingView?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        #endregion
    }
}

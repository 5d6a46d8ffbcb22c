/*
 * Backs the parent instruction details window, holding a static list of ParentInstructionModel
 * rows for the view to bind to and two commands: one hides the window and returns focus, the other
 * writes the rows to a file the user picks. The list and the window reference are static, so every
 * instance shares them. The constructor replaces the list each time it runs. The export reads
 * _parentInfoList directly, so it writes whatever rows were last placed in ParentInfoList.
 */
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using Microsoft.Win32;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    public class ParentInfoDetailsVM : BaseViewModel
    {
        /// <summary>
        /// Shared by all instances; assign it through ParentInfoList so that the static change
        /// notification fires.
        /// </summary>
        private static ObservableCollection<ParentInstructionModel> _parentInfoList;
        private RelayCommand _closeWindowOnEscCommand;
        private RelayCommand _exportExcel;
        public static InstitutionParentSplitInstructionViewModel _getinstance;
        public static ParentInfoDetails parentInfoDetails;

        public static ObservableCollection<ParentInstructionModel> ParentInfoList
        {
            get { return _parentInfoList; }
            // The setter raises a static property-changed notification, so bindings follow when a
            // whole new collection is assigned and not only when items are added.
            set
            {
                _parentInfoList = value;
                NotifyStaticPropertyChanged(b.wn.쌏슷());
            }
        }

        public RelayCommand CloseWindowOnEscCommand
        {
            // The command is created on first read and cached, so every binding gets the same
            // instance.
            get { return _closeWindowOnEscCommand ?? (_closeWindowOnEscCommand = new RelayCommand(CloseWindow)); }
        }

        public RelayCommand ExportExcel
        {
            get { return _exportExcel ?? (_exportExcel = new RelayCommand(ExportToExcel)); }
        }

        public static InstitutionParentSplitInstructionViewModel GetInstance
        {
            // Creates an InstitutionParentSplitInstructionViewModel on first access and keeps it
            // in the public static _getinstance, which later reads return.
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new InstitutionParentSplitInstructionViewModel();
                }
                return _getinstance;
            }
        }

        public ParentInfoDetailsVM()
        {
            // Each construction replaces the shared static list, so rows loaded before a new
            // instance is made drop out of the binding.
            ParentInfoList = new ObservableCollection<ParentInstructionModel>();
        }

        private void CloseWindow()
        {
            // Finds the first open ParentInfoDetails window instead of keeping a reference. Its
            // location is passed to SetWindowsLocation, its owner is re-enabled and activated, and
            // it is removed from the window dictionary by name. It is then hidden rather than
            // closed, so the same window object stays alive.
            parentInfoDetails = Application.Current.Windows.OfType<ParentInfoDetails>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(parentInfoDetails);
            if (parentInfoDetails.Owner != null)
            {
                parentInfoDetails.Owner.IsEnabled = true;
                parentInfoDetails.Owner.Focus();
                parentInfoDetails.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(parentInfoDetails?.Name);
            parentInfoDetails?.Hide();
            // After hiding, focus goes back to the main window through the FocusOnMainWindow
            // delegate.
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        private void ExportToExcel()
        {
            StreamWriter writer = null;
            SaveFileDialog dialog = new SaveFileDialog();
            // The initial directory is the directory part of a full path built under the current
            // directory. It is created if missing, so the dialog can open there.
            dialog.InitialDirectory = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.슭슭()))));
            if (!Directory.Exists(dialog.InitialDirectory))
                Directory.CreateDirectory(dialog.InitialDirectory);
            dialog.DefaultExt = b.wn.싧쌢();
            dialog.Filter = b.wn.슶쌙();

            // ShowDialog returns false or null when the user cancels. GetValueOrDefault turns null
            // into false, so nothing is written in either case.
            if (!dialog.ShowDialog().GetValueOrDefault())
                return;

            try
            {
                // Passing false for append truncates any existing file. The header line goes
                // first, then one line per row.
                writer = new StreamWriter(dialog.FileName, false, Encoding.UTF8);
                writer.Write(b.wn.쌏쌊());
                writer.Write(writer.NewLine);
                string separator = b.wn.신쌍();
                // Fields holding the separator, a quote or a line break are quoted, so each line has
                // exactly as many values as the array.
                foreach (ParentInstructionModel item in _parentInfoList)
                {
                    writer.Write(string.Join(separator, new object[]
                    {
                        item.InstructionStatus,
                        item.ParentSplitStatus,
                        item.ParentInstructionID.ToString(),
                        item.BuyOrSell,
                        item.ScripID,
                        item.Quantity,
                        item.SplitIncrementalQty.ToString(),
                        item.Price,
                        item.PriceCondition.ToString(),
                        Convert.ToDouble(item.ConditionPrice).ToString(),
                        item.PendingQuantity,
                        item.DeletedQuantity.ToString(),
                        item.Account,
                        item.LastUpdated,
                        item.Remarks,
                        item.InternalRemarks,
                        item.ScripCode,
                        item.DisplayCreatedMemberBy,
                        item.DisplayCreatedTraderBy,
                        item.DisplayUpdatedMemberBy,
                        item.DisplayUpdatedTraderBy,
                        item.FundManagerName,
                        item.OnBehalfDealer,
                        item.SplitID,
                        item.MemberName,
                        item.Tradername
                    }.Select(field => QuoteField(field, separator))));
                    writer.Write(writer.NewLine);
                }
                // The success message includes the chosen path.
                MessageBox.Show(b.wn.쌏쌌() + dialog.FileName.ToString(), b.wn.슻쌢(), MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception ex)
            {
                // The error is logged and an error box is shown. The writer is still flushed and
                // closed below.
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
                MessageBox.Show(b.wn.시쌟(), b.wn.시싌(), MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            finally
            {
                // writer stays null when opening the file threw, for example on a locked file.
                // Only an opened stream is flushed and closed.
                if (writer != null)
                {
                    writer.Flush();
                    writer.Close();
                }
            }
        }

        /// <summary>
        /// Null becomes an empty string. Text holding the separator, a double quote, CR or LF is
        /// wrapped in quotes with inner quotes doubled; other text is returned unchanged. For
        /// example, with a comma separator, a"b,c becomes "a""b,c".
        /// </summary>
        private static string QuoteField(object value, string separator)
        {
            string text = value?.ToString() ?? string.Empty;
            if (text.Contains(separator) || text.IndexOfAny(new[] { '"', '\r', '\n' }) >= 0)
                return "\"" + text.Replace("\"", "\"\"") + "\"";
            return text;
        }

        /// <summary>
        /// These adapters let RelayCommand call the parameterless methods; the command parameter is
        /// ignored.
        /// </summary>
        private void CloseWindow(object parameter) => CloseWindow();

        private void ExportToExcel(object parameter) => ExportToExcel();
    }
}

/*
 * Holds the profile name typed into the file-name dialog and checks it when the dialog's command
 * runs. A name that passes sets a public flag and closes the dialog, so success shows only through
 * that flag once the window is gone.
 */
#pragma warning disable
#region FileNameVM
using System;

using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.ViewModel.Profiling
{
    public class FileNameVM: BaseViewModel
    {
        
        public string txtProfileName
        {
            get { return _txtProfileName; }
            set
            {
                _txtProfileName = value;
                NotifyPropertyChanged(nameof(txtProfileName));
            }
        }

        private View.Profiling.FileName _fileNameWin;

        public static FileNameVM _getinstance;
        /// <summary>
        /// Creates one shared instance on first access and returns that same object afterwards, so
        /// its name and flag carry over between uses.
        /// </summary>
        public static FileNameVM GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new FileNameVM();
                }
                return _getinstance;
            }
        }

        private RelayCommand _validateProfile;
        public RelayCommand ValidateProfile => _validateProfile ?? (_validateProfile = new RelayCommand(new Action<object>(ValidateProfiles)));
        public bool txtProfileNameValidated = false;

        private string _txtProfileName = string.Empty;
        

        public FileNameVM()
            
        {
            txtProfileName = string.Empty;
        
        }
        private void ValidateProfiles()
        {
            // Finds the open FileName window at each validation; if none is open this is null and
            // the later Close is skipped.
            _fileNameWin = System.Windows.Application.Current.Windows.OfType<View.Profiling.FileName>().FirstOrDefault();

            // Empty is checked before characters. "Prof1" passes, "Prof 1" fails on the space, and
            // Char.IsLetterOrDigit also accepts non-ASCII letters.
            if (string.IsNullOrEmpty(txtProfileName))
            {
                MessageBox.Show(
                        AllMessagePopUps.WARNING_PROFILE_NAME_EMPTY,
                        AllMessagePopUps.INFO_PNL_GENERIC,
                        MessageBoxButton.OK,
                        MessageBoxImage.Hand);
            }
            else if(!txtProfileName.All(Char.IsLetterOrDigit))
            {
                MessageBox.Show(
                        AllMessagePopUps.WARNING_PROFILE_NAME_INVALID,
                        AllMessagePopUps.INFO_PNL_GENERIC,
                        MessageBoxButton.OK,
                        MessageBoxImage.Hand);
            }
            else
            {
                txtProfileNameValidated = true;
                _fileNameWin?.Close();
            }
        }

        /// <summary>
        /// RelayCommand takes an Action&lt;object&gt;, so the command parameter is accepted and
        /// ignored.
        /// </summary>
        private void ValidateProfiles(object obj) => ValidateProfiles();
    }
}
#endregion

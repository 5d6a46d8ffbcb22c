/*
 * Shows a modal yes/no prompt and saves the user's "don't show" choice in a settings file kept for
 * each login. ShowDialog builds the settings path from the session's member and trader ids, then
 * reuses an open ConversionMessageBox or creates one. It sets yesnomsg, shows the box modally, and
 * after the box closes writes 1 or 0 depending on the static chkDontShow. Yes opens ConvertToCSV
 * modally, owned by the prompt. No, Escape and close only hide the prompt. Each handler sets
 * SocketData.IsSPRVisible: true on Yes and false otherwise.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.View;
using System;
using System.IO;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel
{
	// The login session (MarketWatch.Shared.SessionData) read under another name.
	using SocketData = MarketWatch.Shared.SessionData;
	public class ConversionMessageBoxVM : BaseViewModel
	{

		#region Public Properties
		/// <summary>
		/// OnEscape stores the box it finds here.
		/// </summary>
		public static ConversionMessageBox mWindow = null;
        #endregion End of PublicProperties

        #region PrivateFields

        private static bool _chkDontShow;
        #endregion End of PrivateFields

        #region PublicFileds

        /// <summary>
        /// Static, so it is shared by every instance. Its value at the moment the dialog closes
        /// decides whether 1 or 0 is saved.
        /// </summary>
        public static bool chkDontShow
        {
            get { return _chkDontShow; }
            set { _chkDontShow = value; NotifyStaticPropertyChanged(b.wn.chkDontShow()); }
        }

        private string _yesnomsg;
		public string yesnomsg
		{
			get { return _yesnomsg; }
			set { _yesnomsg = value; NotifyPropertyChanged(b.wn.yesnomsg()); }
		}

		#endregion


		#region Singleton
		static ConversionMessageBoxVM _instance;
		/// <summary>
		/// Created on first read and returned on every later read.
		/// </summary>
		public static ConversionMessageBoxVM GetInstance
		{
			get
			{
				if (_instance == null)
				{
					_instance = new ConversionMessageBoxVM();
				}
				return _instance;
			}
		}
		#endregion

		#region Relay Commands
		private RelayCommand yesclickReference;
		public RelayCommand yesclick
		{
			get
			{
				return yesclickReference ??
					(yesclickReference = new RelayCommand(p => OnclickofYes(p)));
			}
		}
		private RelayCommand noclickReference;
		public RelayCommand noclick
		{
			get
			{
				return noclickReference ??
					(noclickReference = new RelayCommand(p => Onclickofno(p)));
			}
		}

		private RelayCommand myLocationChangedReference;
		public RelayCommand myLocationChanged
		{
			get
			{
				return myLocationChangedReference ??
				   (myLocationChangedReference = new RelayCommand(p => CommonFunctions.SetWindowsLocation(p)));
			}
		}
		private RelayCommand CloseOnEscapeReference;
		public RelayCommand CloseOnEscape
		{
			get
			{
				return CloseOnEscapeReference ??
					(CloseOnEscapeReference = new RelayCommand(p => OnEscape()));
			}
		}

		private RelayCommand OnCloseWindowReference;
		public RelayCommand OnCloseWindow
		{
			get
			{
				return OnCloseWindowReference ??
					(OnCloseWindowReference = new RelayCommand(p => OnCloseWindowAction(p)));
			}
		}
		#endregion



		#region Public Methods
		#region ShowDialog(string message)
		/// <summary>
		/// The trader id is padded to five digits and the member id is not: member 12 with trader 7
		/// gives the parts "12" and "00007" inside the folder-name format. The settings are written
		/// only after the modal window closes.
		/// </summary>
		public void ShowDialog(string message)
		{
			int iVal = 1;
			int iVal2 = 0;

			string dirName = string.Empty;

			string thefolder = string.Empty;

			int memberId = (int)SocketData.GETInstance.MemberId;

			int traderId = (int)SocketData.GETInstance.TraderId;

			dirName = string.Format(b.wn.mId_0__tId_0(), SocketData.GETInstance.MemberId, SocketData.GETInstance.TraderId.ToString().PadLeft(5, '0'));

			var directoryName = new DirectoryInfo(Path.GetFullPath(Path.Combine(SocketData.GETInstance.CurrentDirectory, b.wn.Data_ini())));
			thefolder = directoryName.ToString();
			// Swaps the data folder name in the full path for the per-member, per-trader folder,
			// so each login keeps its own settings file. Only the last occurrence of that text in
			// the path is changed.
			int dataIndex = thefolder.LastIndexOf(b.wn.Data(), StringComparison.Ordinal);
			if (dataIndex >= 0)
				thefolder = thefolder.Remove(dataIndex, b.wn.Data().Length).Insert(dataIndex, dirName);
			// If the data folder text is not found in the path, the settings file is read from the
			// unchanged path.
			IniParser LoadSettings = new IniParser(thefolder.ToString());

			var window = Application.Current.Windows.OfType<ConversionMessageBox>().FirstOrDefault();

			if (window != null)
			{
				yesnomsg = message;
				window.Focus();
				CommonFunctions.GetWindowsLocation(window);
				// Blocks until the box is hidden or closed by any route. The choice below is read
				// only after that.
				window.ShowDialog();
				// chkDontShow true stores iVal (1), false stores iVal2 (0). Both go under the same
				// section and key, and SaveSettings writes the file straight away.
				if (chkDontShow)
				{
					LoadSettings.AddSetting(b.wn.mId_tId(), b.wn.SPRVisibility(), iVal.ToString());
					LoadSettings.SaveSettings();
				}
				else
				{					
					LoadSettings.AddSetting(b.wn.mId_tId(), b.wn.SPRVisibility(), iVal2.ToString());
					LoadSettings.SaveSettings();
				}
			}
			else
			{
				// Reached when no ConversionMessageBox is open, so a fresh one is built.
				window = new ConversionMessageBox();
				// The message text is set for a new window as well as for a reused one.
				yesnomsg = message;
				window.Focus();
				window.Activate();
				CommonFunctions.GetWindowsLocation(window);
				window.ShowDialog();
				if (chkDontShow)
				{
					LoadSettings.AddSetting(b.wn.mId_tId(), b.wn.SPRVisibility(), iVal.ToString());
					LoadSettings.SaveSettings();
				}
				else
				{				
					LoadSettings.AddSetting(b.wn.mId_tId(), b.wn.SPRVisibility(), iVal2.ToString());
					LoadSettings.SaveSettings();
				}
			}
		}

        #endregion

        #region OnclickofYes(object e)
        /// <summary>
        /// SPR visibility is set to true before the CSV window opens. The prompt is hidden and made
        /// the CSV window's owner, and ShowDialog blocks here until the CSV window goes away.
        /// </summary>
        public void OnclickofYes(object e)
		{
			var window = Application.Current.Windows.OfType<ConversionMessageBox>().FirstOrDefault();
			var ExporttoCSVWindow = Application.Current.Windows.OfType<ConvertToCSV>().FirstOrDefault();
			if (ExporttoCSVWindow != null)
			{
				SocketData.IsSPRVisible = true;
				ExporttoCSVWindow.Activate();
				CommonFunctions.GetWindowsLocation(ExporttoCSVWindow);				
				window.Hide();
				ExporttoCSVWindow.Owner = window;
				ExporttoCSVWindow.ShowDialog();
			}
			else
			{
				SocketData.IsSPRVisible = true;
				ExporttoCSVWindow = new ConvertToCSV();
				ExporttoCSVWindow.Activate();
				CommonFunctions.GetWindowsLocation(ExporttoCSVWindow);			
                window.Hide();
				ExporttoCSVWindow.Owner = window;
				ExporttoCSVWindow.ShowDialog();
			}

		}

        #endregion

        #region Onclickofno(object e)

        /// <summary>
        /// Hide keeps the window in Application.Current.Windows, so a later ShowDialog finds and
        /// reuses it.
        /// </summary>
        public void Onclickofno(object e)
		{
			var window = Application.Current.Windows.OfType<ConversionMessageBox>().FirstOrDefault();
			window.Hide();
            SocketData.IsSPRVisible = false;
        }

		#endregion
		#endregion


		#region CommonActionEventHandlers

		private void OnEscape()
		{
			mWindow = Application.Current.Windows.OfType<ConversionMessageBox>().FirstOrDefault();		
                mWindow?.Hide();
            SocketData.IsSPRVisible = false;
        }
		/// <summary>
		/// p is the ConversionMessageBox that the view passes with the command.
		/// </summary>
		private void OnCloseWindowAction(object p)
		{
			ConversionMessageBox window = p as ConversionMessageBox; ;
			window.Hide();
            SocketData.IsSPRVisible = false;
        }

		

		#endregion

	}
}

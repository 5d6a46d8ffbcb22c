/*
 * Backs the instruction acknowledgement window. It keeps a bound list of pending split
 * instructions that mirrors MainWindowVM's AcknowledgeInstructionMemory, lets the user accept or
 * reject the selected rows, and sends each decision to the server as an
 * ETraderSplitInstructionRequest through INSTAuthenticationProcessor. Accept and reject copy the
 * selection into acceptRejectInstructionList and send only its first item;
 * SendNextAcceptOrRejectRequest later walks the rest using the static
 * RemoveAcceptRejectInstructionIndexNo, and the screen stays disabled until that queue is drained.
 * OnReceivingAcceptedRejectedResponse applies each reply to InstructionMemory and to the
 * institution instruction list, then removes the row from this screen. Column profiles are read
 * from and written to SQLite through DataAccessLayer objects and applied to the
 * dgAcknowledgeInstruction grid, and an export writes the list to a text file with separated
 * fields.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.ViewModel.Profiling;
using Microsoft.Win32;
using RecordSplitter;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Speech.Synthesis;
using System.Text;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel.Institution
{
	/// <summary>
	/// Each bindable property below stores its value and then raises BaseViewModel's
	/// NotifyPropertyChanged with its own name, so the grid, labels and status text refresh on
	/// assignment.
	/// </summary>
	public class InstitutionInstructionListAcknowledgeViewModel : BaseViewModel
	{
		/// <summary>
		/// All setup happens here, so constructing an instance also subscribes handlers to static
		/// events and touches open windows; GetInstance builds one only while _getinstance is null.
		/// </summary>
		public InstitutionInstructionListAcknowledgeViewModel()
		{
			ShowInstitutionInstructionListAcknowledgeWindow();
		}

		#region public Varialbles
		/// <summary>
		/// Backing field for GetInstance. It is public, so any code that sets it back to null makes
		/// the next GetInstance call build a new instance and run the whole window setup again.
		/// </summary>
		public static InstitutionInstructionListAcknowledgeViewModel _getinstance;
		public static Action<MainInstructionModel> OnAcceptRejectInstruction;
		public static Action<long, long, int> OnDeleteQuantity;


		//Since we are opening the InstitutionInstructionListAcknowledgeView on multiple screens i am creating these
		//objects. With this we are restricting to open the window only once
		public static InstitutionInstructionListAcknowledgeView institutionInstructionListAcknowledgeView;
		/// <summary>
		/// Captured once during setup from the open windows and used as Owner of the profile name
		/// dialog; it stays null if the view was not yet open when this view model was built.
		/// </summary>
		private static InstitutionInstructionListAcknowledgeView acknowledgeViewOwner;
		/// <summary>
		/// Both layers are created lazily. GetProfileData reads the master column list through
		/// oDataAccessLayer and the Default or named profiles through oDataAccessLayer1, and both
		/// save paths write through oDataAccessLayer1.
		/// </summary>
		public static SharedMemories.DataAccessLayer oDataAccessLayer1;
		public static SharedMemories.DataAccessLayer oDataAccessLayer;
		/// <summary>
		/// GetProfileData stores its reader in oSQLiteDataReader and returns it, and
		/// OnClickOfProfileFunctionality keeps the returned value in obSQLiteDataReader, so after a
		/// load both fields refer to the same open reader.
		/// </summary>
		public SQLiteDataReader oSQLiteDataReader = null;
		public SQLiteDataReader obSQLiteDataReader = null;
		/// <summary>
		/// Name of the profile last applied to the grid. OnClickOfAdddNewProfile branches on it:
		/// empty or the Microsoft default asks for a new name, Constants.Default saves into the
		/// user's default profile, and any other name overwrites that profile.
		/// </summary>
		public string ProfileNm = string.Empty;		
		#endregion
		#region GET Variables
		/// <summary>
		/// Lazy singleton with no locking: the constructor, and with it the event subscriptions and
		/// the column profile load, runs only on the call that finds _getinstance null.
		/// </summary>
		public static InstitutionInstructionListAcknowledgeViewModel GetInstance
		{
			get
			{
				if (_getinstance == null)
				{
					_getinstance = new InstitutionInstructionListAcknowledgeViewModel();
				}
				return _getinstance;
			}
		}		

		private ObservableCollection<MainInstructionModel> acknowledgeInstructionList;
		/// <summary>
		/// Bound list of pending instructions. Replacing the collection raises a change notice,
		/// while adds and removes surface through the ObservableCollection itself;
		/// AcknowledgeInstructionCount is set by hand after each change and is not derived from
		/// this list.
		/// </summary>
		public ObservableCollection<MainInstructionModel> AcknowledgeInstructionList
		{
			get
			{
				return acknowledgeInstructionList;
			}
			set
			{
				acknowledgeInstructionList = value;
				NotifyPropertyChanged("AcknowledgeInstructionList");
			}
		}

		private ObservableCollection<MainInstructionModel> selectedAcknowledgeInstructionList = new ObservableCollection<MainInstructionModel>();
		/// <summary>
		/// Rows chosen in the grid. Accept and reject iterate this collection in its own order, and
		/// that order becomes the send order in acceptRejectInstructionList.
		/// </summary>
		public ObservableCollection<MainInstructionModel> SelectedAcknowledgeInstructionList
		{
			get
			{
				return selectedAcknowledgeInstructionList;
			}
			set
			{
				selectedAcknowledgeInstructionList = value;
				NotifyPropertyChanged("SelectedAcknowledgeInstructionList");
			}
		}

		/// <summary>
		/// Queue for the current accept or reject batch. Element 0 is sent directly by the button
		/// handler and later elements one at a time by SendNextAcceptOrRejectRequest; it is cleared
		/// when a new batch starts and when the index passes its end.
		/// </summary>
		private List<MainInstructionModel> acceptRejectInstructionList = new List<MainInstructionModel>();

		private MainInstructionModel selectedAcknowledgeInstruction;

		/// <summary>
		/// Single current row; accept compares its SplitInstructionID with OrderSlicingViewModel's
		/// selected instruction to refuse an accept while that instruction is being sliced.
		/// </summary>
		public MainInstructionModel SelectedAcknowledgeInstruction
		{
			get { return selectedAcknowledgeInstruction; }
			set
			{
				selectedAcknowledgeInstruction = value;
				NotifyPropertyChanged("SelectedAcknowledgeInstruction");
			}
		}

		private int acknowledgeInstructionCount;

		/// <summary>
		/// We are using this for to set the count label value in UI grid pending instruction window
		/// </summary>
		public int AcknowledgeInstructionCount
		{
			get
			{
				return acknowledgeInstructionCount;
			}
			set
			{
				acknowledgeInstructionCount = value;
				NotifyPropertyChanged("AcknowledgeInstructionCount");
			}
		}

		private string replyMessage;

		/// <summary>
		/// Status text for the window. Each validation failure sets it and also writes it to the
		/// institution error log, and a newly received instruction or ClearFields empties it.
		/// </summary>
		public string ReplyMessage
		{
			get { return replyMessage; }
			set { replyMessage = value; NotifyPropertyChanged("ReplyMessage"); }
		}

		/// <summary>
		/// Arguments passed to WriteIntoInstitueErrorLogFile. In this class only the first one is
		/// assigned, to name the field or status the message is about; the other three are passed
		/// as they stand.
		/// </summary>
		public string propertyNameAndValueText1 = string.Empty;
		public string propertyNameAndValueText2 = string.Empty;
		public string propertyNameAndValueText3 = string.Empty;
		public string propertyNameAndValueText4 = string.Empty;
		/// <summary>
		/// Never assigned in this class, so it stays 0; memberIdValue and tradeIdValue go to the
		/// error log as the id arguments when no single instruction is involved, while
		/// per-instruction errors pass ParentInstructionID and SplitInstructionID instead.
		/// </summary>
		private int memberIdValue = 0;

		private int tradeIdValue = 0;
		private const string InstructionAcknowledgementTitle = "Instruction Acknowledgement";
		/// <summary>
		/// Key for column profile storage and lookup: every profile query, duplicate check,
		/// touchline filter and error log entry here uses it, so a different value would read and
		/// write a different set of saved profiles.
		/// </summary>
		private string screenName = Constants.InstructionAcknowledgement;

		private string rejectionReason;

		/// <summary>
		/// Text typed for a reject. RejectInstruction requires it to be non-blank and free of
		/// Constants.Seperator and Constants.DefaultProfileDefine, accept refuses to run while it
		/// holds any text, and it is emptied once a batch completes.
		/// </summary>
		public string RejectionReason
		{
			get { return rejectionReason; }
			set { rejectionReason = value; NotifyPropertyChanged("RejectionReason"); }
		}

		private bool isrequiredReason = false;

		public bool IsrequiredReason
		{
			get { return isrequiredReason; }
			set { isrequiredReason = value; NotifyPropertyChanged("IsrequiredReason"); }
		}
		/// <summary>
		/// Sound alert setting for this screen, loaded from MainWindowVM.parser during setup. An
		/// empty value or Constants.Enable makes every received instruction play the default alert;
		/// SoundAlert toggles it and persists the new value.
		/// </summary>
		public string SoundAlertP = Constants.Enable;

		private bool isenableInstructionAcknowledgeScreen = true;

		/// <summary>
		/// Cleared when a batch is sent and set back to true only in SendNextAcceptOrRejectRequest
		/// once the queue is exhausted, so the screen stays disabled between those two points.
		/// </summary>
		public bool IsEnableInstructionAcknowledgeScreen
		{
			get { return isenableInstructionAcknowledgeScreen; }
			set { isenableInstructionAcknowledgeScreen = value; NotifyPropertyChanged("IsEnableInstructionAcknowledgeScreen"); }
		}
		private string isChangePriceCondition = Constants.True;

		public string IsChangePriceCondition
		{
			get { return isChangePriceCondition; }
			set { isChangePriceCondition = value; NotifyPropertyChanged("IsChangePriceCondition"); }
		}
		#endregion

		#region command
		private RelayCommand closeWindowOnEsc;
		private RelayCommand addMenuColProfile;
		private RelayCommand open_Col_Profile;
		private RelayCommand onClickOfSaveColProfile;
		private RelayCommand acceptCommand;
		private RelayCommand rejectCommand;
		private RelayCommand soundAlertOnOff;
		private RelayCommand onClickOfProfile;
		private RelayCommand exportExcel;

		/// <summary>
		/// Each command is created on first access and cached in its backing field, so a binding
		/// always receives the same instance for the life of this view model.
		/// </summary>
		public RelayCommand CloseWindowOnEscCommand => closeWindowOnEsc ?? (closeWindowOnEsc = new RelayCommand(obj => CloseWindowOnEsc()));

		public RelayCommand AddMenuColProfile => addMenuColProfile ?? (addMenuColProfile = new RelayCommand(obj => AddMenuColProfileFunctionality()));

		public RelayCommand Open_Col_Profile => open_Col_Profile ?? (open_Col_Profile = new RelayCommand(obj => OnClickOfAddProfileSettings()));

		public RelayCommand OnClickOfSaveColProfile => onClickOfSaveColProfile ?? (onClickOfSaveColProfile = new RelayCommand(obj => OnClickOfAdddNewProfile()));

		public RelayCommand AcceptCommand => acceptCommand ?? (acceptCommand = new RelayCommand(obj => SendAcceptInstructionRequest()));

		public RelayCommand RejectCommand => rejectCommand ?? (rejectCommand = new RelayCommand(obj => RejectInstruction()));
		public RelayCommand SoundAlertOnOff => soundAlertOnOff ?? (soundAlertOnOff = new RelayCommand(obj => SoundAlert()));
		/// <summary>
		/// The command parameter is handed straight to OnSubmenuSelection, which expects the
		/// RoutedEventArgs raised by a dynamic submenu item.
		/// </summary>
		public RelayCommand OnClickOfProfile => onClickOfProfile ?? (onClickOfProfile = new RelayCommand(this.OnSubmenuSelection));

		/// <summary>
		/// Applies the user's default profile for this screen, or the Microsoft default profile
		/// when CheckUserDefaultProfilePresentOrNNot returns an empty string. It runs during setup,
		/// after a new profile is saved, and whenever the static LoadColumnProfiling action is
		/// invoked.
		/// </summary>
		private void LoadDefaultColumnProfile()
		{
			string sIsDefaultProfilePresentOrNot = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(screenName);
			if (sIsDefaultProfilePresentOrNot.Equals(string.Empty) || string.IsNullOrEmpty(sIsDefaultProfilePresentOrNot))
			{
				OnClickOfProfileFunctionality(Constants.MicrosoftDefaultProfile);
			}
			else
			{
				OnClickOfProfileFunctionality(sIsDefaultProfilePresentOrNot);
			}
		}
		public RelayCommand ExportExcel => exportExcel ?? (exportExcel = new RelayCommand(obj => OnAcknowledgeExportExcel()));
		#endregion

		#region COmmonFunctions

		#region Columns Profiling  
		private ObservableCollection<String> addSubMenuProfile;

		/// <summary>
		/// Add menu header
		/// </summary>
		public ObservableCollection<string> AddSubMenuProfile
		{
			get { return addSubMenuProfile; }
			set
			{
				addSubMenuProfile = value;
				NotifyPropertyChanged("AddSubMenuProfile");
			}
		}
		/// <summary>
		/// Static hook for reapplying the default profile; the setup method adds
		/// LoadDefaultColumnProfile to it, so invoking it reloads this screen's columns.
		/// </summary>
		public static Action LoadColumnProfiling;
		/// <summary>
		/// Last profile picked from the submenu; static, so its value is shared by every instance.
		/// </summary>
		public static string SelectedProfilename;

		/// <summary>
		/// Rebuilds the submenu in place by clearing and refilling the existing collection, so the
		/// bound menu keeps its source object. The explicit cast throws InvalidCastException if
		/// LoadColumnProfileForWindows returns any other collection type.
		/// </summary>
		private void AddMenuColProfileFunctionality()
		{
			if (AddSubMenuProfile == null)
				AddSubMenuProfile = new ObservableCollection<String>();

			AddSubMenuProfile.Clear();
			ObservableCollection<String> collectioncustomProfile = (ObservableCollection<String>)CommonFunctions.LoadColumnProfileForWindows(screenName);
			foreach (var item in collectioncustomProfile)
			{
				AddSubMenuProfile.Add(item);
			}
		}
		//As we are using dynamic menu for profiling 
		//We are determining which one has been triggered and fetching the profilename from the menuheader
		public void OnSubmenuSelection(Object sender)
		{
			// OriginalSource is the clicked menu item and its Header text is taken as the profile
			// name; a parameter that is not RoutedEventArgs leaves clickedMenu null and the next
			// line throws.
			var clickedMenu = sender as RoutedEventArgs;
			SelectedProfilename = ((HeaderedItemsControl)clickedMenu.OriginalSource).Header.ToString();
			// Fills ColumnProfilingVM.FetchedColumnsFromMemory for this profile and screen, which
			// the following lines read.
			ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilename, screenName);
			ObservableCollection<ColumnProfilingModel> FetchedColumns = new ObservableCollection<ColumnProfilingModel>();
			FetchedColumns = ColumnProfilingVM.FetchedColumnsFromMemory;
			List<string> pro = new List<string>();
			for (int i = 0; i < FetchedColumns.Count; i++)
			{
				String sProfile = FetchedColumns.Select(q => q.ColProfile).FirstOrDefault();
				if (SelectedProfilename == sProfile)
				{
					pro.Add(FetchedColumns[i].ColumnName);
				}
			}
			// The profile is applied by name, so the grid layout comes from the database rows that
			// OnClickOfProfileFunctionality reads, not from the fetched memory above.
			OnClickOfProfileFunctionality(SelectedProfilename);
		}

		/// <summary>
		/// Reads a profile's column rows from SQLite and applies them to the grid: every column is
		/// hidden first, then each row's matching column is made visible, moved to the next display
		/// index and given its stored width. A row whose column is not found still uses up a
		/// display index. Any exception is logged and the grid is left as far as the loop got.
		/// </summary>
		private void OnClickOfProfileFunctionality(String pName)
		{
			try
			{
				// The shared master layers are connected and opened for both transaction types
				// before any read; the finally block closes them again.
				SharedMemories.MasterSharedMemory.oDataAccessLayer.Connect(Convert.ToInt16(DBTransactionType.Select));
				SharedMemories.MasterSharedMemory.oDataAccessLayer.OpenConnection(Convert.ToInt16(DBTransactionType.Select));
				SharedMemories.MasterSharedMemory.oDataAccessLayer1.Connect(Convert.ToInt16(DBTransactionType.RowLockSelect));
				SharedMemories.MasterSharedMemory.oDataAccessLayer1.OpenConnection(Convert.ToInt16(DBTransactionType.RowLockSelect));


				DataGrid dg = null;
				// When the view is not open FirstOrDefault returns null and this line throws; the
				// outer catch logs it and no column changes.
				dg = Application.Current.Windows.OfType<InstitutionInstructionListAcknowledgeView>().FirstOrDefault().dgAcknowledgeInstruction;

				// With a user default profile, an empty name or the Microsoft default name
				// resolves to Constants.Default; without one it resolves to the Microsoft default
				// profile. Any other non-empty name is used as given.
				bool bHasDefaultProfileBool = CommonFunctions.CheckForDefaultProfile(screenName);
				// Created before GetProfileData runs because that method reads every Default or
				// named profile through oDataAccessLayer1.
				if (oDataAccessLayer1 == null)
					oDataAccessLayer1 = new SharedMemories.DataAccessLayer();
				if (bHasDefaultProfileBool)
				{
					if (!pName.Equals(Constants.MicrosoftDefaultProfile) && !string.IsNullOrEmpty(pName))
					{
						ProfileNm = pName;
						obSQLiteDataReader = GetProfileData(ProfileNm);
					}
					else
					{
						ProfileNm = Constants.Default;
						obSQLiteDataReader = GetProfileData(ProfileNm);
					}
				}
				else
				{
					if (pName != Constants.MicrosoftDefaultProfile && !string.IsNullOrEmpty(pName))
					{
						ProfileNm = pName;
						obSQLiteDataReader = GetProfileData(ProfileNm);
					}
					else
					{
						ProfileNm = Constants.MicrosoftDefaultProfile;
						obSQLiteDataReader = GetProfileData(ProfileNm);
					}
				}

				//This is used  to hide all the columns in the Acknowledgement screen
				ObservableCollection<DataGridColumn> clearAllColumns = dg.Columns;
				foreach (DataGridColumn c in clearAllColumns)
				{
					c.Visibility = Visibility.Hidden;
				}
				int iAssignOrder = 0;
				// Rows are read in query order, and that order becomes the left-to-right display
				// order of the visible columns.
				while (obSQLiteDataReader.Read())
				{
					string sHeaderName = String.Empty;
					int width = 30;
					// Master rows carry the header in ColDescription and profile rows in
					// ColumnName; both keep the width in the Others column, and the width stays 30
					// when that value is empty. A width that is not an integer makes
					// Convert.ToInt32 throw and ends the load through the outer catch.
					if (ProfileNm == Constants.MicrosoftDefaultProfile)
					{
						sHeaderName = obSQLiteDataReader[MasterHeader.ColDescription.ToString()]?.ToString().Trim();
						// oSQLiteDataReader holds the same reader that was returned into
						// obSQLiteDataReader, so this reads the current row.
						string sWidth = oSQLiteDataReader[MasterHeader.Others.ToString()]?.ToString().Trim();
						if (!string.IsNullOrEmpty(sWidth))
							width = Convert.ToInt32(sWidth);
					}
					else
					{
						sHeaderName = obSQLiteDataReader[ProfileHeader.ColumnName.ToString()]?.ToString().Trim();
						string sWidth = obSQLiteDataReader[MasterHeader.Others.ToString()]?.ToString().Trim();
						if (!string.IsNullOrEmpty(sWidth))
							width = Convert.ToInt32(sWidth);
					}
					string sCheckColumnHeader = string.Empty;
					try
					{
						// Stored names look like a label followed by a binding path in
						// parentheses, and the text inside the first pair is matched against
						// SortMemberPath. Example: "Scrip Code(ScripCode)" gives "ScripCode". A
						// name with no '(' makes index 1 out of range, and the whole name is used
						// instead.
						sCheckColumnHeader = sHeaderName.Split('(')[1].Split(')')[0];
					}
					catch (Exception)
					{
						sCheckColumnHeader = sHeaderName;
					}
					DataGridColumn sortById = null;
					// If the column lookup throws, the row is skipped with continue, which also
					// skips advancing the display index for it.
					try
					{
						// this has been added to get the columns dynamically from the view.
						sortById = dg.Columns.Where(item => item.SortMemberPath.ToString() == sCheckColumnHeader).FirstOrDefault();
					}
					catch (Exception)
					{
						continue;
					}
					if (sortById != null)
					{
						sortById.Visibility = Visibility.Visible;
						sortById.DisplayIndex = iAssignOrder;
						sortById.Width = new DataGridLength(width);
					}
					iAssignOrder = iAssignOrder + 1;
				}
			}
			catch (Exception ex)
			{
				ExceptionUtility.LogError(ex);
			}
			finally
			{
				// The connections are closed only when both lazily created layers exist; the
				// shared master layers are closed in the same step, and ClearAllPools releases
				// pooled SQLite connections.
				if (oDataAccessLayer != null && oDataAccessLayer1 != null)
				{
					oDataAccessLayer.CloseConnection(Convert.ToInt16(DBTransactionType.Select));
					oDataAccessLayer1.CloseConnection(Convert.ToInt16(DBTransactionType.RowLockSelect));
					SharedMemories.MasterSharedMemory.oDataAccessLayer.CloseConnection(Convert.ToInt16(DBTransactionType.Select));
					SharedMemories.MasterSharedMemory.oDataAccessLayer1.CloseConnection(Convert.ToInt16(DBTransactionType.RowLockSelect));
					SQLiteConnection.ClearAllPools();
				}
			}
		}

		/// <summary>
		/// Doubles every single quote so a value can sit inside a quoted SQL string literal, e.g.
		/// it's becomes it''s. A null input returns null, which the string concatenations that use
		/// it treat as empty.
		/// </summary>
		private static string EscapeSqlText(string value)
		{
			return value?.Replace("'", "''");
		}

		//Getting Profile Data
		private SQLiteDataReader GetProfileData(String sProfileName)
		{
			// Picks one of three queries by profile name: empty or the Microsoft default reads the
			// master column list through oDataAccessLayer, Constants.Default reads the touchline
			// window table, and any other name is escaped and spliced between two query fragments.
			// The reader is returned open and must be read before its connection is closed. On an
			// exception it logs and returns the oSQLiteDataReader field as it stands, which may be
			// null.
			try
			{
				String sSqlQuery = string.Empty;
				if (oDataAccessLayer == null)
					oDataAccessLayer = new SharedMemories.DataAccessLayer();
				if (sProfileName == string.Empty || sProfileName == Constants.MicrosoftDefaultProfile)
				{
					oDataAccessLayer.OpenConnection(Convert.ToInt16(DBTransactionType.Select));
					sSqlQuery = Queries.SelecttouchLineWindowMasterForColumnSelect;
					oSQLiteDataReader = oDataAccessLayer.ExecuteDataReader(Convert.ToInt16(DBTransactionType.Select), sSqlQuery, System.Data.CommandType.Text, null);
				}
				else if (sProfileName == Constants.Default)
				{
					// oDataAccessLayer1 must already exist here; OnClickOfProfileFunctionality
					// creates it before calling this method.
					oDataAccessLayer1.OpenConnection(Convert.ToInt16(DBTransactionType.RowLockSelect));
					sSqlQuery = Queries.SelecttouchLineWindowMaster;
					oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(Convert.ToInt16(DBTransactionType.RowLockSelect), sSqlQuery, System.Data.CommandType.Text, null);
				}
				else
				{
					oDataAccessLayer1.OpenConnection(Convert.ToInt16(DBTransactionType.RowLockSelect));
					// The profile name is the only user text in this query, and it passes through
					// EscapeSqlText before being placed between the two fragments.
					sSqlQuery = Queries.SelecttouchLinetouchLineWindowForColumnSelect + EscapeSqlText(sProfileName) + Queries.SelecttouchLinetouchLineWindowForColumnSelect1;
					oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(Convert.ToInt16(DBTransactionType.RowLockSelect), sSqlQuery, System.Data.CommandType.Text, null);
				}

				return oSQLiteDataReader;
			}
			catch (Exception ex)
			{
				ExceptionUtility.LogError(ex);
			}
			finally
			{
			}
			return oSQLiteDataReader;
		}

		//Save Profile Data
		private void OnClickOfAdddNewProfile()
		{
			// Save handler with three paths keyed on ProfileNm: no named profile asks for a new
			// name and inserts the visible columns as a new profile, Constants.Default overwrites
			// the user's default profile when one exists, and any other name overwrites that
			// profile.
			if (ProfileNm == Constants.MicrosoftDefaultProfile || ProfileNm == string.Empty)
			{
				MessageBox.Show(Message.PlcSelProToSav, Warning.Warning, MessageBoxButton.OK, MessageBoxImage.Information);//please select to Profile to Save
				// The FileName dialog is reused if already open, otherwise created; both paths
				// clear its fields first and show it modally, and an empty name afterwards aborts
				// the save.
				FileName fileName = Application.Current.Windows.OfType<FileName>().FirstOrDefault();
				if (fileName != null)
				{
					fileName.Focus();
					fileName.Owner = acknowledgeViewOwner;
					CommonFunctions.CleartextFieldOfExchangeApply();
					fileName.ShowDialog();
					if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
						return;
				}
				else
				{
					fileName = new FileName();
					fileName.ResizeMode = ResizeMode.NoResize;
					fileName.Owner = acknowledgeViewOwner;
					CommonFunctions.CleartextFieldOfExchangeApply();
					fileName.Activate();
					fileName.ShowDialog();

					if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
						return;
				}
				// Only a name the dialog validated is saved. A case-insensitive match with an
				// existing profile for this screen stops the save with an error, e.g. an existing
				// "Main" blocks "MAIN".
				if (FileNameVM.GetInstance.txtProfileNameValidated)
				{
					ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(screenName);
					bool bDuplicateTrue = false;
					if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
					{
						bDuplicateTrue = ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(item => item.FieldName.ToUpper() == FileNameVM.GetInstance.txtProfileName.ToUpper() && item.ScreenName == screenName);
						if (bDuplicateTrue)
						{
							MessageBox.Show(Message.profilenameexists, Warning.Error, MessageBoxButton.OK, MessageBoxImage.Error);
							return;
						}
					}

					// The order is fixed: UpdateDefaultProfile runs with the new name, the rows
					// are inserted, the grid is reloaded through LoadDefaultColumnProfile, and
					// only then are the other profile lists refreshed through
					// UpdateColumnProfiles.
					ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, screenName);
					OnClickOfOnlyPressOkPofile();
					LoadDefaultColumnProfile();
					ColumnProfilingVM.UpdateColumnProfiles.Invoke();
					// With no user default, the first created profile name becomes the selection,
					// so cmbCreatedProfileNameCollection must hold at least one entry at this
					// point.
					String sIsDefaultProfilePresentOrNot = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(screenName);
					if (sIsDefaultProfilePresentOrNot.Equals(string.Empty) || sIsDefaultProfilePresentOrNot.Equals(null))
						ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
					else
					{
						ColumnProfilingVM.SelectedColProfile = sIsDefaultProfilePresentOrNot;
					}
				}
			}
			else if (ProfileNm == Constants.Default)
			{
				// Saving while Constants.Default is applied writes into whichever profile is the
				// user's default; when there is none, nothing is saved and a message says so.
				String sIsDefaultProfilePresentOrNot = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(screenName);
				if (!sIsDefaultProfilePresentOrNot.Equals(string.Empty))
					OnClickOfOnlyPressSavePofile(sIsDefaultProfilePresentOrNot);
				else
				{
					MessageBox.Show(Message.dataNotSav, Warning.Warning, MessageBoxButton.OK, MessageBoxImage.Information);
				}
			}
			else
			{
				// A named profile is overwritten under its own name, using the columns currently
				// visible in the grid.
				OnClickOfOnlyPressSavePofile(ProfileNm);
			}
		}
		//This is used to save the visible columns as a new profile
		private void OnClickOfOnlyPressOkPofile()
		{
			// Collects the visible grid columns, orders them by DisplayIndex, maps each to a
			// touchline entry for this screen and inserts one row per column under the name from
			// FileNameVM, with DefaultProfile true and the column's current width. The saved
			// message depends only on the row count of the last insert.
			DataGrid dg = null;
			dg = Application.Current.Windows.OfType<InstitutionInstructionListAcknowledgeView>().FirstOrDefault().dgAcknowledgeInstruction;
			ObservableCollection<DataGridColumn> dataGridColumns = dg.Columns;
			ObservableCollection<ColumnModel> visibleColumnsObservableCollection = new ObservableCollection<ColumnModel>();
			ObservableCollection<ColumnModel> orderedColumnsObservableCollection = new ObservableCollection<ColumnModel>();


			//To get visible columns from the UI
			int visibleCount = dg.Columns.Where(column => column.Visibility == Visibility.Visible).Count();
			for (int visibleColumn = 0; visibleColumn < dg.Columns.Count; visibleColumn++)
			{
				if (dg.Columns[visibleColumn].Visibility == Visibility.Visible)
				{
					ColumnModel semiColObj = new ColumnModel();
					semiColObj.Header = dg.Columns[visibleColumn].SortMemberPath.ToString();
					semiColObj.index = dg.Columns[visibleColumn].DisplayIndex;
					// ActualWidth is truncated to an int, e.g. 84.6 is stored as 84, and this
					// value is what later restores the column width.
					semiColObj.width = (int)dg.Columns[visibleColumn].ActualWidth;
					visibleColumnsObservableCollection.Add(semiColObj);
				}
			}

			//This is used to sort the column by desplay index
			foreach (ColumnModel obj in visibleColumnsObservableCollection.OrderBy(p => p.index))
			{
				// OrderBy is stable, so columns with equal DisplayIndex keep their grid order; the
				// result is the order in which rows are inserted.
				orderedColumnsObservableCollection.Add(obj);
			}
			ObservableCollection<ColumnProfilingModel> originalFinalColumnlist = new ObservableCollection<ColumnProfilingModel>();
			// Only touchline entries for this screen are candidates; a visible column whose
			// SortMemberPath matches none of them is not saved.
			List<TouchlineWindow> originalsemiList = MasterSharedMemory.objTouchlineCollection.Where(item => item.ScreenName == screenName).ToList();
			for (int orderedColumn = 0; orderedColumn < orderedColumnsObservableCollection.Count; orderedColumn++)
			{
				// Each visible column takes the first entry that either contains "(Header)" or
				// equals Header exactly, and break stops the search there. Example: header
				// OrderQty matches "Order Qty(OrderQty)" by the first test or a bare "OrderQty" by
				// the second.
				for (int semiColumnlist = 0; semiColumnlist < originalsemiList.Count; semiColumnlist++)
				{
					// this is used to get the columns from the coloumn list
					if (originalsemiList[semiColumnlist].FieldName.Contains("(" + orderedColumnsObservableCollection[orderedColumn].Header + ")"))
					{
						ColumnProfilingModel columnProfilingModelObj = new ColumnProfilingModel();
						columnProfilingModelObj.ColumnName = originalsemiList[semiColumnlist].FieldName;
						columnProfilingModelObj.DefaultProfile = true;
						columnProfilingModelObj.ScreenName = originalsemiList[semiColumnlist].ScreenName;
						columnProfilingModelObj.ColPriorityValue = originalsemiList[semiColumnlist].DefaultColumns;
						columnProfilingModelObj.width = orderedColumnsObservableCollection[orderedColumn].width;
						originalFinalColumnlist.Add(columnProfilingModelObj);
						break;
					}
					//To get other columns used to display the screen other than from the coloumn list
					else if (originalsemiList[semiColumnlist].FieldName == orderedColumnsObservableCollection[orderedColumn].Header)
					{
						ColumnProfilingModel columnProfilingModelObj = new ColumnProfilingModel();
						columnProfilingModelObj.ColumnName = originalsemiList[semiColumnlist].FieldName;
						columnProfilingModelObj.DefaultProfile = true;
						columnProfilingModelObj.ScreenName = originalsemiList[semiColumnlist].ScreenName;
						columnProfilingModelObj.ColPriorityValue = originalsemiList[semiColumnlist].DefaultColumns;
						columnProfilingModelObj.width = orderedColumnsObservableCollection[orderedColumn].width;
						originalFinalColumnlist.Add(columnProfilingModelObj);
						break;
					}
				}
			}

			//To Add the Column name to he database 
			try
			{
				// The connection is opened once for the whole insert loop and closed in finally;
				// an exception stops the remaining inserts and is only logged.
				if (oDataAccessLayer1 == null)
					oDataAccessLayer1 = new SharedMemories.DataAccessLayer();
				oDataAccessLayer1.OpenConnection(Convert.ToInt16(DBTransactionType.RowLockSelect));
				int rowsAffected = 0;
				foreach (ColumnProfilingModel item in originalFinalColumnlist)
				{
					// Values are joined with Queries.inColumnNameIN: text fields are escaped,
					// while priority, the DefaultProfile flag and width are written with ToString,
					// so the flag goes in as True or False.
					string sSqlQuery = Queries.struIN + EscapeSqlText(item.ScreenName) + Queries.inColumnNameIN + EscapeSqlText(item.ColumnName) + Queries.inColumnNameIN + EscapeSqlText(FileNameVM.GetInstance.txtProfileName) + Queries.inColumnNameIN + item.ColPriorityValue.ToString() + Queries.inColumnNameIN + item.DefaultProfile.ToString() + Queries.inColumnNameIN + item.width.ToString() + Queries.structR;
					rowsAffected = oDataAccessLayer1.ExecuteNonQuery(Convert.ToInt16(DBTransactionType.RowLockSelect), sSqlQuery, System.Data.CommandType.Text, null);
				}
				if (rowsAffected > 0)
					MessageBox.Show(Message.Datasaved, Warning.Warning, MessageBoxButton.OK, MessageBoxImage.Information);
			}
			catch (Exception ex)
			{
				ExceptionUtility.LogError(ex);
			}
			finally
			{
				// oDataAccessLayer1 is never null here, because it is created before the try
				// block.
				oDataAccessLayer1.CloseConnection(Convert.ToInt16(DBTransactionType.RowLockSelect));
				SQLiteConnection.ClearAllPools();
			}
		}
		//Used to save old profile
		private void OnClickOfOnlyPressSavePofile(String sName)
		{
			// Overwrites an existing profile. Columns are matched against that profile's stored
			// rows in FetchedColumnsFromMemory rather than the touchline list, so a visible column
			// the profile does not contain is dropped; matched rows keep their stored
			// DefaultProfile and priority and take the current width.
			try
			{
				// Loads the profile's stored rows into ColumnProfilingVM.FetchedColumnsFromMemory,
				// which the matching loop below reads.
				ColumnProfilingVM.FetchColumnsFromMemory(sName, screenName);
				DataGrid dg = null;
				dg = Application.Current.Windows.OfType<InstitutionInstructionListAcknowledgeView>().FirstOrDefault().dgAcknowledgeInstruction;

				//To get visible columns from the UI
				ObservableCollection<DataGridColumn> dataGridColumns = dg.Columns;
				ObservableCollection<ColumnModel> visibleColumnsObservableCollection = new ObservableCollection<ColumnModel>();
				ObservableCollection<ColumnModel> orderedColumnsObservableCollection = new ObservableCollection<ColumnModel>();
				int visibleCount = dg.Columns.Where(column => column.Visibility == Visibility.Visible).Count();

				for (int count = 0; count < dg.Columns.Count; count++)
				{
					if (dg.Columns[count].Visibility == Visibility.Visible)
					{
						ColumnModel semiColObj = new ColumnModel();
						semiColObj.Header = dg.Columns[count].SortMemberPath.ToString();
						semiColObj.index = dg.Columns[count].DisplayIndex;
						semiColObj.width = (int)dg.Columns[count].ActualWidth;
						visibleColumnsObservableCollection.Add(semiColObj);
					}
				}
				//This is used to sort the column by desplay index
				foreach (ColumnModel obj in visibleColumnsObservableCollection.OrderBy(p => p.index))
				{
					orderedColumnsObservableCollection.Add(obj);
				}
				int iAssignId = 0;
				ObservableCollection<ColumnProfilingModel> originalFinalColumnlist = new ObservableCollection<ColumnProfilingModel>();
				for (int isemiList = 0; isemiList < orderedColumnsObservableCollection.Count; isemiList++)
				{
					for (int iOriginalColumnlist = 0; iOriginalColumnlist < ColumnProfilingVM.FetchedColumnsFromMemory.Count; iOriginalColumnlist++)
					{
						// this is used to get the columns from the coloumn list
						if (ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].ColumnName.Contains("(" + orderedColumnsObservableCollection[isemiList].Header + ")"))
						{
							ColumnProfilingModel columnProfilingModelObj = new ColumnProfilingModel();
							columnProfilingModelObj.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].ColumnName;
							columnProfilingModelObj.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].DefaultProfile;
							columnProfilingModelObj.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].ScreenName;
							columnProfilingModelObj.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].ColPriorityValue;
							columnProfilingModelObj.width = orderedColumnsObservableCollection[isemiList].width;
							originalFinalColumnlist.Add(columnProfilingModelObj);
							break;
						}
						//To get other columns used to display the screen other than from the coloumn list
						else if (ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].ColumnName == orderedColumnsObservableCollection[isemiList].Header)
						{
							ColumnProfilingModel columnProfilingModelObj = new ColumnProfilingModel();
							columnProfilingModelObj.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].ColumnName;
							columnProfilingModelObj.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].DefaultProfile;
							columnProfilingModelObj.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].ScreenName;
							columnProfilingModelObj.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[iOriginalColumnlist].ColPriorityValue;
							columnProfilingModelObj.width = orderedColumnsObservableCollection[isemiList].width;
							originalFinalColumnlist.Add(columnProfilingModelObj);
							break;
						}
					}
				}
				// Every old row for this profile name is deleted first, and the current set is
				// then inserted one statement at a time on the same connection.
				oDataAccessLayer1.OpenConnection(Convert.ToInt16(DBTransactionType.RowLockSelect));
				String sDeleteQueryA = Queries.deleteQueryA + EscapeSqlText(sName) + Queries.deleteQueryB;
				oDataAccessLayer1.ExecuteNonQuery(Convert.ToInt16(DBTransactionType.RowLockSelect), sDeleteQueryA, System.Data.CommandType.Text, null);

				int rowsAffected = 0;
				foreach (ColumnProfilingModel item in originalFinalColumnlist)
				{
					// Same column layout as the new-profile insert, but with the structAU prefix
					// and the existing profile name.
					string sSqlQuery = Queries.structAU + EscapeSqlText(item.ScreenName) + Queries.inColumnNameIN + EscapeSqlText(item.ColumnName) + Queries.inColumnNameIN + EscapeSqlText(sName) + Queries.inColumnNameIN + item.ColPriorityValue.ToString() + Queries.inColumnNameIN + item.DefaultProfile.ToString() + Queries.inColumnNameIN + item.width.ToString() + Queries.structR;
					rowsAffected = oDataAccessLayer1.ExecuteNonQuery(Convert.ToInt16(DBTransactionType.RowLockSelect), sSqlQuery, System.Data.CommandType.Text, null);
				}
				if (rowsAffected > 0)
					MessageBox.Show(Message.Datasaved, Warning.Warning, MessageBoxButton.OK, MessageBoxImage.Information);
			}
			catch (Exception ex)
			{
				ExceptionUtility.LogError(ex);
			}
			finally
			{
				oDataAccessLayer1.CloseConnection(Convert.ToInt16(DBTransactionType.RowLockSelect));
				SQLiteConnection.ClearAllPools();
			}
		}
		//this is used to add the profile columns settings
		private void OnClickOfAddProfileSettings()
		{
			// Opens the profile settings window on tab index 5 with this screen preselected,
			// reusing an open instance. It is shown non-modally, owned by the main window, and
			// re-registered in the windows dictionary under its name.
			ProfileSettings profileSettings = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
			if (profileSettings != null)
			{
				profileSettings.Owner = Application.Current.MainWindow;
				profileSettings.Focus();
				profileSettings.settingsTab.SelectedIndex = 5;
				profileSettings.Show();
				ColumnProfilingVM.SelectedWindow = screenName;
			}
			else
			{
				profileSettings = new ProfileSettings();
				profileSettings.ResizeMode = ResizeMode.NoResize;
				profileSettings.Owner = Application.Current.MainWindow;
				profileSettings.Activate();
				profileSettings.settingsTab.SelectedIndex = 5;
				profileSettings.Show();
				object oScreenName = profileSettings.settingsTabItem.Content;
				ColumnProfilingVM.SelectedWindow = screenName;
			}
			CommonFunctions.RemoveFromWindowsDict(profileSettings?.Name);
			CommonFunctions.AddInWindowsDict(profileSettings);
		}
		/// <summary>
		/// Hides rather than closes the view, so the window and this view model survive until the
		/// next opening. The status text is cleared, SetWindowsLocation is called before hiding,
		/// the owner is re-enabled and focused, and focus finally returns to the main window.
		/// </summary>
		private void CloseWindowOnEsc()
		{
			ClearFields();
			institutionInstructionListAcknowledgeView = Application.Current.Windows.OfType<InstitutionInstructionListAcknowledgeView>().FirstOrDefault();
			CommonFunctions.SetWindowsLocation(institutionInstructionListAcknowledgeView);
			if (institutionInstructionListAcknowledgeView.Owner != null)
			{
				institutionInstructionListAcknowledgeView.Owner.IsEnabled = true;
				institutionInstructionListAcknowledgeView.Owner.Focus();
				institutionInstructionListAcknowledgeView.Owner.Activate();
			}
			CommonFunctions.RemoveFromWindowsDict(institutionInstructionListAcknowledgeView?.Name);

			institutionInstructionListAcknowledgeView?.Hide();
			MainWindowVM.FocusOnMainWindow.Invoke();
		}
		#endregion
		/// <summary>
		/// Clears only the status text; RejectionReason and the selections are kept.
		/// </summary>
		public void ClearFields()
		{
			ReplyMessage = string.Empty;
		}
		#endregion

		#region methodsUsedByConstructor
		/// <summary>
		/// Setup run once per instance: reads the sound setting, fills the list from memory,
		/// subscribes to instruction, response and trade events, captures the view, applies the
		/// default column profile and hooks the grid's key events when the view exists.
		/// </summary>
		private void ShowInstitutionInstructionListAcknowledgeWindow()
		{
			if (ConfigurationMasterMemory.ConfigurationDict.ContainsKey(AttributeExtentions.GetEnumDescription(AppSettings.SaveWindowsPosition)))
			{
				BoltAppSettingsWindowsPosition boltSettings = new BoltAppSettingsWindowsPosition();
				boltSettings = (BoltAppSettingsWindowsPosition)ConfigurationMasterMemory.ConfigurationDict[AttributeExtentions.GetEnumDescription(AppSettings.SaveWindowsPosition)];
			}
			SoundAlertP = MainWindowVM.parser.GetSetting(Constants.SoundAlertAcknowldgScreen, Constants.SoundAlert);
			AcknowledgeInstructionList = new ObservableCollection<MainInstructionModel>();
			UpdateAcknowledgePendingInstructions();
			// These are subscriptions on static events with no matching removal in this class, so
			// each instance that runs setup stays reachable and keeps handling those events.
			MainWindowVM.OnSplitInstructionModelReceive += OnReceiveingInstruction;
			MainWindowVM.OnSplitInstructionModelResponse += RemoveNotPendingInstructionFromAcknowledgementScreen;
			InstitutionInstructionListViewModel.OnTradeReceive += UpdateInstructionQuantityWiseForTradeReceive;
			// Null when the view window was not created before this view model; then the key
			// events below are not hooked and the profile name dialog gets no owner.
			acknowledgeViewOwner = Application.Current.Windows.OfType<InstitutionInstructionListAcknowledgeView>().FirstOrDefault();
			// When the view is not open yet, this profile load fails on the window lookup, the
			// failure is logged and the grid is left unchanged.
			LoadDefaultColumnProfile();
			#region Columns Profile
			LoadColumnProfiling += LoadDefaultColumnProfile;
			#endregion
			if (acknowledgeViewOwner != null)
			{
				CommonFunctions.SubscribeDatagridKeyEvents(acknowledgeViewOwner.dgAcknowledgeInstruction, acknowledgeViewOwner.PendingCountLabel, acknowledgeViewOwner.PendingLengthCountLabel);
			}
		}
		//add in constructor
		private void UpdateAcknowledgePendingInstructions()
		{
			// Copies every entry of AcknowledgeInstructionMemory into the list in dictionary
			// enumeration order; entries whose value is null are skipped. The count is updated
			// only when the memory has at least one entry.
			if (AcknowledgeInstructionList != null)
			{
				if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory != null)
					if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory.Any())
					{
						foreach (KeyValuePair<int, MainInstructionModel> item in MainWindowVM.GetInstance.AcknowledgeInstructionMemory)
						{
							MainInstructionModel result = null;
							// Re-reads the value by key, and only a non-null result is added to
							// the list.
							MainWindowVM.GetInstance.AcknowledgeInstructionMemory.TryGetValue(item.Key, out result);
							if (result != null)
							{
								AcknowledgeInstructionList.Add(result);
							}
						}
						AcknowledgeInstructionCount = AcknowledgeInstructionList.Count;
					}
			}
		}
		//we are using in the constructor
		private void RemoveNotPendingInstructionFromAcknowledgementScreen(int iSplitInstructionId)
		{
			// Handler for OnSplitInstructionModelResponse: removes the id from
			// AcknowledgeInstructionMemory only when its stored status is already Accepted or
			// Rejected. AcknowledgeInstructionList is not changed here, so the row stays visible
			// until OnReceivingAcceptedRejectedResponse removes it.
			if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(iSplitInstructionId))
			{
				if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory[iSplitInstructionId].InstructionStatus == InstructionStatus.Rejected || MainWindowVM.GetInstance.AcknowledgeInstructionMemory[iSplitInstructionId].InstructionStatus == InstructionStatus.Accepted)
				{
					if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory != null)
						if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(iSplitInstructionId))
							MainWindowVM.GetInstance.AcknowledgeInstructionMemory.Remove(iSplitInstructionId);
				}
			}
		}
		//add in constructor
		public void OnReceiveingInstruction(MainInstructionModel ackonwledgementInstruction)
		{
			// Handler for OnSplitInstructionModelReceive; it clears the status text for every call
			// and adds the instruction only when it and the shared memory are both non-null.
			ReplyMessage = string.Empty;
			if (ackonwledgementInstruction != null && MainWindowVM.GetInstance.AcknowledgeInstructionMemory != null)
			{
				AddToAckonwledgeMemory(ackonwledgementInstruction);
			}
		}
		//We are using above method
		private void AddToAckonwledgeMemory(MainInstructionModel mainInstructionModel)
		{
			// Writes only AcknowledgeInstructionList, deduplicated by SplitInstructionID;
			// AcknowledgeInstructionMemory is not written here. The count is refreshed after every
			// call.
			if (AcknowledgeInstructionList != null)
			{
				if (!AcknowledgeInstructionList.Any(record => record.SplitInstructionID == mainInstructionModel.SplitInstructionID))
				{
					AcknowledgeInstructionList.Add(mainInstructionModel);
				}
			}

			AcknowledgeInstructionCount = AcknowledgeInstructionList.Count;

			// The alert sounds for every received instruction, duplicates included, when the
			// setting is empty or Enable.
			if (string.IsNullOrEmpty(SoundAlertP) || SoundAlertP == Constants.Enable)
			{
				CommonFunctions.SoundAlert(Constants.DefaultAlert);
			}
		}

		private long GetOtherTerminalPending(int splitInstructionID)
		{
			int otherterminalpending = 0;

			return otherterminalpending;
		}
		/// <summary>
		/// Returns TradedQuantity for the id from InstructionMemory, or 0 when that memory is null
		/// or lacks the id.
		/// </summary>
		private long GetInstructionPending(int splitInstructionID)
		{
			long instructionPending = 0;
			if (MainWindowVM.GetInstance.InstructionMemory != null)
			{
				if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(splitInstructionID))
				{
					instructionPending = MainWindowVM.GetInstance.InstructionMemory[splitInstructionID].TradedQuantity;
				}
			}

			return instructionPending;
		}
		#endregion

		#region Button Methods
		#region ExportExcel
		/// <summary>
		/// Writes the current list as UTF-8 text: a fixed header line, then one line per
		/// instruction with its fields joined by Constants.Seperator in a fixed order that has to
		/// match the header columns.
		/// </summary>
		private void OnAcknowledgeExportExcel()
		{
			StreamWriter sw = null;
			SaveFileDialog saveFileDialog = new SaveFileDialog();
			// GetDirectoryName removes the last segment of the combined full path, so the folder
			// offered is its parent unless that path ends with a separator; the folder is created
			// if missing so the dialog can open there.
			saveFileDialog.InitialDirectory = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, Constants.Exports))));
			if (!Directory.Exists(saveFileDialog.InitialDirectory))
				Directory.CreateDirectory(saveFileDialog.InitialDirectory);
			saveFileDialog.DefaultExt = Constants.ExportFileExtension;
			saveFileDialog.Filter = Constants.ExportFileExtension + Constants.ExportFiles;
			if (saveFileDialog.ShowDialog().GetValueOrDefault())
			{
				try
				{
					// The second argument false overwrites an existing file instead of appending
					// to it.
					sw = new StreamWriter(saveFileDialog.FileName, false, Encoding.UTF8);
					sw.Write(Constants.AcknowledgementExportHeader);
					sw.Write(sw.NewLine);
					foreach (var data in acknowledgeInstructionList)
					{
						sw.Write(data.RequestType + Constants.Seperator + data.InstShortName + Constants.Seperator + data.BuyOrSell + Constants.Seperator + data.ScripID + Constants.Seperator + data.Quantity + Constants.Seperator + data.TraderName + Constants.Seperator + data.PriceCondition.ToString() + Constants.Seperator + data.Instruction + Constants.Seperator + data.MemberName + Constants.Seperator + data.SplitIncreamentalQuantity.ToString() + Constants.Seperator + Convert.ToDouble(data.ConditionPrice).ToString() + Constants.Seperator + data.StartTime + Constants.Seperator + data.EndTime + Constants.Seperator + data.LastUpdateInDateTimeFormat + Constants.Seperator + data.Interval + Constants.Seperator + data.Duration + Constants.Seperator + data.InstMemberDealer + Constants.Seperator + data.SplitInstructionID.ToString() + Constants.Seperator + data.Account + Constants.Seperator + data.Retention.ToString() + Constants.Seperator + data.InstructionType.ToString() + Constants.Seperator + data.DisclosedQuantity + Constants.Seperator + data.ScripCode + Constants.Seperator + data.DisplayCreatedMemberBy + Constants.Seperator + data.DisplayCreatedTraderBy + Constants.Seperator + data.DisplayUpdatedMemberBy + Constants.Seperator + data.DisplayUpdatedTraderBy + Constants.Seperator + data.FundManagerName + Constants.Seperator + data.MaxVolume);
						sw.Write(sw.NewLine);
					}
					MessageBox.Show(Message.DataSavedSuccessfully + saveFileDialog.FileName.ToString(), Warning.Warning, MessageBoxButton.OK, MessageBoxImage.Information);
				}
				catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException)
				{
					ExceptionUtility.LogError(ex);
					MessageBox.Show(Error.profdatasavinginfileerr, Error.Exception, MessageBoxButton.OK, MessageBoxImage.Error);
				}
				finally
				{
					// The writer is flushed and closed even after a failure. Only IO and access
					// errors are caught and reported.
					if (sw != null)
					{
						sw.Flush();
						sw.Close();
					}
				}
			}
		}
		#endregion
		#region AcceptButton
		/// <summary>
		/// Accept flow: checks the server connection, refuses while order slicing runs on the
		/// selected instruction, requires a non-empty list and an empty rejection reason, then
		/// builds the batch from the selection in order. Pending items are marked Accepted
		/// according to their request type; an FE item aborts the whole batch, and updates or
		/// deletes that fail the quantity checks are skipped with a warning. Only the first queued
		/// item is sent here.
		/// </summary>
		private void SendAcceptInstructionRequest()
		{
			if (!SharedMemories.ConnectionMasterMemory.GETInstance.IsInstServerConnected)
			{
				CommonFunctions.IsInstServerConnectedCheck();
			}
			else
			{
				OrderSlicingView view = Application.Current.Windows.OfType<OrderSlicingView>().FirstOrDefault();
				if (SharedMemories.ConnectionMasterMemory.GETInstance.IsOrderSlicingCompleted && SelectedAcknowledgeInstruction != null && SelectedAcknowledgeInstruction.SplitInstructionID == OrderSlicingViewModel.GetInstance.SelectedInstructionIdentifier)
				{
					CommonFunctions.IsOrderSlicingRunningMessage();
				}
				else if (AcknowledgeInstructionList == null || AcknowledgeInstructionList.Count() == 0)
				{
					ReplyMessage = Message.Selectittoaccept;
					propertyNameAndValueText1 = Constants.ReplyMessage;
					CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, memberIdValue, tradeIdValue);
				}
				else
				{
					// The first test is already true for any non-empty string, so accepting is
					// refused whenever the rejection reason holds text, whitespace only included.
					if (!(string.IsNullOrEmpty(RejectionReason)) || !(string.IsNullOrWhiteSpace(RejectionReason)))
					{
						ReplyMessage = Message.Notemptyreason;
						propertyNameAndValueText1 = Message.RejectionReason;
						CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, memberIdValue, tradeIdValue);
					}
					else
					{
						if (SelectedAcknowledgeInstructionList != null && SelectedAcknowledgeInstructionList.Any() && acceptRejectInstructionList != null)
						{
							acceptRejectInstructionList.Clear();
							foreach (MainInstructionModel itemInstruction in SelectedAcknowledgeInstructionList)
							{
								// An FE item stops the whole batch at this point: items handled
								// earlier in this loop have already been modified, but nothing is
								// queued or sent.
								if (itemInstruction.InstructionStatus == InstructionStatus.FE)
								{
									ReplyMessage = Message.Instructionalreadyrejected;
									propertyNameAndValueText1 = Message.InstructionStatus + itemInstruction.SplitInstructionID.ToString();
									CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, itemInstruction.ParentInstructionID, itemInstruction.SplitInstructionID);
									return;
								}
								// Only status P is acted on; items with any other status pass
								// through the switch unchanged and are still queued below.
								switch (itemInstruction.InstructionStatus)
								{
									case InstructionStatus.P:
										// An Add is accepted outright with flag A and its id is
										// registered for order slicing. The scrip code must
										// convert to a long, and it is used to look up the NSE
										// scrip code and id stored on the item.
										if (itemInstruction.RequestType == MessageType.Add)
										{
											itemInstruction.AUDFlag = Constants.FlagA;
											itemInstruction.InstructionStatus = InstructionStatus.Accepted;
											itemInstruction.InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
											itemInstruction.NewInstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
											MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.Add(itemInstruction.SplitInstructionID);
											MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.OrderBy(instructionID => instructionID);
											//This we are using in order slicing module
											if (view != null)
											{
												// OrderSlicingViewModel's list is extended only when
												// the order slicing view is open.
												OrderSlicingViewModel.GetInstance.InstructionIdentifierList.Add(itemInstruction.SplitInstructionID);
											}
											Tuple<long, string, string> responce = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(Convert.ToInt64(itemInstruction.ScripCode));
											itemInstruction.NSEScripCode = responce.Item1.ToString();
											itemInstruction.NSEScripID = responce.Item2;
										}
										else if (itemInstruction.RequestType == MessageType.Update)
										{ 
											// The update checks run only when the instruction is
											// in InstructionMemory; otherwise the item keeps
											// status P and is still queued.
											if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(itemInstruction.SplitInstructionID))
											{
												long iInstructionPrevQuantity = 0;
												long iProcessedDoneAwayQuantity = 0;
												long iTimeSlicedQuantity = 0;
												// The processed quantity adds what is waiting in
												// time slices, what other terminals hold pending
												// (read only when OtherTerminalQuantity is above 0)
												// and what is at the exchange. Example: 100 sliced,
												// nothing elsewhere and 50 at the exchange gives
												// 150.
												iTimeSlicedQuantity = CommonFunctions.GetTimeSlicePendigToSubmit(itemInstruction.SplitInstructionID);
												if (MainWindowVM.GetInstance.InstructionMemory[itemInstruction.SplitInstructionID].OtherTerminalQuantity > 0)
												{
													iInstructionPrevQuantity = MainWindowVM.GetInstance.OtherTerminalInstructionMemory[itemInstruction.SplitInstructionID].PendingQuantity;
												}
												iProcessedDoneAwayQuantity = iTimeSlicedQuantity + iInstructionPrevQuantity + MainWindowVM.GetInstance.InstructionMemory[itemInstruction.SplitInstructionID].ExchangeQuantity;
												// A zero or positive increment is always accepted
												// with flag M, and the increment itself becomes
												// AcceptedQuantity.
												if (itemInstruction.SplitIncreamentalQuantity >= 0)
												{
													itemInstruction.InstructionStatus = InstructionStatus.Accepted;
													itemInstruction.AUDFlag = Constants.FlagM;
													itemInstruction.AcceptedQuantity = itemInstruction.SplitIncreamentalQuantity;
													itemInstruction.InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
													itemInstruction.NewInstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
												}
												else
												{
													// A decrease is accepted in full when pending covers
													// it, e.g. increment -30 with 40 pending. Otherwise,
													// when the processed quantity is 0 and something has
													// traded, the whole pending quantity is taken off,
													// e.g. 20 pending gives AcceptedQuantity -20. In
													// every other case a warning is shown and continue
													// leaves the item out of the batch.
													long ackDeleteQuantity = itemInstruction.SplitIncreamentalQuantity * -1;
													if ((MainWindowVM.GetInstance.InstructionMemory[itemInstruction.SplitInstructionID].PendingQuantity) >= ackDeleteQuantity)
													{
														itemInstruction.IsInstructionActive = false;
														itemInstruction.InstructionStatus = InstructionStatus.Accepted;
														itemInstruction.AUDFlag = Constants.FlagM;
														itemInstruction.AcceptedQuantity = itemInstruction.SplitIncreamentalQuantity;
														itemInstruction.InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
														itemInstruction.NewInstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
													}
													else if ((iProcessedDoneAwayQuantity == 0) && (MainWindowVM.GetInstance.InstructionMemory[itemInstruction.SplitInstructionID].TradedQuantity > 0))
													{
														itemInstruction.IsInstructionActive = false;
														itemInstruction.InstructionStatus = InstructionStatus.Accepted;
														itemInstruction.AUDFlag = Constants.FlagM;
														itemInstruction.AcceptedQuantity = MainWindowVM.GetInstance.InstructionMemory[itemInstruction.SplitInstructionID].PendingQuantity * -1; 
														itemInstruction.InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
														itemInstruction.NewInstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
													}
													else
													{
														System.Windows.MessageBox.Show("Instruction cannnot be updated for other terminal has pending quantity. Do refresh the instructions and try again. Instruction Id: " + itemInstruction.SplitInstructionID.ToString(), "Warning", MessageBoxButton.OK, MessageBoxImage.Warning);
														continue;
													}
												}
											}
										}
										else if (itemInstruction.RequestType == MessageType.Delete)
										{
											// A delete is accepted only when nothing is at the
											// exchange, with other terminals or waiting in time
											// slices. DeletedQuantity is then the current pending
											// quantity; the status becomes Accepted while the new
											// status text reads Deleted.
											if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(itemInstruction.SplitInstructionID))
											{
												long iBackEndDoneAwayQty = 0;
												iBackEndDoneAwayQty = CommonFunctions.GetTimeSlicePendigToSubmit(itemInstruction.SplitInstructionID);
												if (MainWindowVM.GetInstance.InstructionMemory[itemInstruction.SplitInstructionID].ExchangeQuantity == 0 && MainWindowVM.GetInstance.InstructionMemory[itemInstruction.SplitInstructionID].OtherTerminalQuantity == 0 && iBackEndDoneAwayQty == 0)
												{
													itemInstruction.IsInstructionActive = false;
													itemInstruction.InstructionStatus = InstructionStatus.Accepted;
													itemInstruction.AUDFlag = Constants.FlagD;
													itemInstruction.InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
													itemInstruction.NewInstructionStatusDescription = InstructionStatus.Deleted.GetEnumDescription();
													itemInstruction.DeletedQuantity = MainWindowVM.GetInstance.InstructionMemory[itemInstruction.SplitInstructionID].PendingQuantity;
												}
												else
												{
													System.Windows.MessageBox.Show("Instruction cannnot be deleted for other terminal has pending quantity. Do refresh the instructions and try again. Instruction Id: " + itemInstruction.SplitInstructionID.ToString(), "Warning", MessageBoxButton.OK, MessageBoxImage.Warning);
													continue;
												}
											}
										}
										break;
								}
								// Reached for every item not skipped by continue, including non-P
								// items and updates or deletes whose instruction is absent from
								// InstructionMemory.
								acceptRejectInstructionList.Add(itemInstruction);
							}
							// Only the first queued item is checked again: if its instruction is
							// now FE in InstructionMemory, a modify with a zero or negative
							// increment, or any delete, is turned into a rejection with a warning
							// before sending. Later items are sent as queued.
							if (acceptRejectInstructionList != null && acceptRejectInstructionList.Any())
							{
								IsEnableInstructionAcknowledgeScreen = false;
								if (acceptRejectInstructionList[0].InstructionStatus == InstructionStatus.Accepted && acceptRejectInstructionList[0].AUDFlag == Constants.FlagM)
								{
									if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(acceptRejectInstructionList[0].SplitInstructionID))
									{
										if (MainWindowVM.GetInstance.InstructionMemory[acceptRejectInstructionList[0].SplitInstructionID].InstructionStatus == InstructionStatus.FE)
										{
											if (acceptRejectInstructionList[0].SplitIncreamentalQuantity <= 0)
											{
												MessageBox.Show(Message.FFModKarnadhKaliLeft, Warning.Error, MessageBoxButton.OK, MessageBoxImage.Warning);
												if (acceptRejectInstructionList[0].InstructionStatus == InstructionStatus.Accepted && acceptRejectInstructionList[0].AUDFlag == Constants.FlagM)
												{
													acceptRejectInstructionList[0].InstructionStatus = InstructionStatus.Rejected;
													acceptRejectInstructionList[0].AUDFlag = Constants.FlagM;
													acceptRejectInstructionList[0].InstructionStatusDescription = InstructionStatus.Rejected.ToString();
													acceptRejectInstructionList[0].NewInstructionStatusDescription = InstructionStatus.Rejected.ToString();									
													// The flag stays M, and RequestType is recomputed
													// from it through GetAUDDetails.
													acceptRejectInstructionList[0].RequestType = CommonFunctions.GetAUDDetails(acceptRejectInstructionList[0].AUDFlag);
												}
											}
										}
									}
								}
								else if (acceptRejectInstructionList[0].InstructionStatus == InstructionStatus.Accepted && acceptRejectInstructionList[0].AUDFlag == Constants.FlagD)
								{
									if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(acceptRejectInstructionList[0].SplitInstructionID))
									{
										if (MainWindowVM.GetInstance.InstructionMemory[acceptRejectInstructionList[0].SplitInstructionID].InstructionStatus == InstructionStatus.FE)
										{
											MessageBox.Show(Message.FFModKarnadhKaliLeft, Warning.Error, MessageBoxButton.OK, MessageBoxImage.Warning);
											acceptRejectInstructionList[0].InstructionStatus = InstructionStatus.Rejected;
											acceptRejectInstructionList[0].InstructionStatusDescription = InstructionStatus.Rejected.ToString();
											acceptRejectInstructionList[0].NewInstructionStatusDescription = InstructionStatus.Rejected.ToString();
											acceptRejectInstructionList[0].AUDFlag = Constants.FlagD;
										}
									}
								}
								// Sends only item 0, with the status the item now carries, which
								// may have just been switched to Rejected.
								SendAcceptedInstruction(acceptRejectInstructionList[0], acceptRejectInstructionList[0].InstructionStatus);
							}
						}
						else
						{
							// Reached when nothing is selected in the grid although the list
							// itself has rows.
							ReplyMessage = Message.Selectittoaccept;
							propertyNameAndValueText1 = Constants.ReplyMessage;
							CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, memberIdValue, tradeIdValue);
						}
					}
				}
			}
		}

		/// <summary>
		/// Advances the batch by one step: increments the shared index, reports the count handled,
		/// sends the item at the new index if one exists, and otherwise resets the index, clears
		/// the queue, re-enables the screen and empties the rejection reason. Example: with three
		/// queued, the first call sends item 1, the second sends item 2, and the third finishes the
		/// batch. Exceptions are logged and leave the state as it was when they occurred.
		/// </summary>
		public void SendNextAcceptOrRejectRequest(InstructionStatus status, string action)
		{
			try
			{
				if (acceptRejectInstructionList != null)
				{
					if (acceptRejectInstructionList?.Count > 0)
					{
						// Each call advances the shared index to the next queued instruction, so
						// the count in the reply message is how many have been handled so far. A
						// single call sends at most the next queued item, and the one after it
						// goes out only when its own response arrives.
						RemoveAcceptRejectInstructionIndexNo++;
						// && binds tighter than ||, so this holds for Accepted with any of the
						// flags D, A or M; other combinations still advance the index but leave
						// ReplyMessage as it was.
						if (status == InstructionStatus.Accepted && action == Constants.FlagD || status == InstructionStatus.Accepted && action == Constants.FlagA || status == InstructionStatus.Accepted && action == Constants.FlagM)
						{
							ReplyMessage = RemoveAcceptRejectInstructionIndexNo.ToString() + Message.Individualinstsaccepted;
						}
						else if (status == InstructionStatus.Rejected && action == Constants.FlagD || status == InstructionStatus.Rejected && action == Constants.FlagA || status == InstructionStatus.Rejected && action == Constants.FlagM)
						{
							ReplyMessage = RemoveAcceptRejectInstructionIndexNo.ToString() + Message.Individualinstsrejected;
						}
						// The null-conditional makes the comparison false when the list is null,
						// which falls through to the reset branch.
						if (RemoveAcceptRejectInstructionIndexNo < acceptRejectInstructionList?.Count)
						{
							SendAcceptedInstruction(acceptRejectInstructionList[RemoveAcceptRejectInstructionIndexNo], acceptRejectInstructionList[RemoveAcceptRejectInstructionIndexNo].InstructionStatus);
						}
						else
						{
							RemoveAcceptRejectInstructionIndexNo = 0;
							acceptRejectInstructionList?.Clear();
							IsEnableInstructionAcknowledgeScreen = true;
							RejectionReason = string.Empty;
						}
					}
				}
			}
			catch (Exception ex)
			{
				ExceptionUtility.LogError(ex);
			}

		}

		/// <summary>
		/// Static, so every instance shares one position, and a batch has to start from 0; only the
		/// reset in SendNextAcceptOrRejectRequest sets it back to zero.
		/// </summary>
		public static int RemoveAcceptRejectInstructionIndexNo = 0;

		/// <summary>
		/// Applies a reply. An instruction not yet in InstructionMemory is added there when
		/// Accepted or Rejected and, if the list view is open, to its list when the selected tab
		/// shows that status; an existing instruction is updated as a delete or as a modify. In
		/// every case the id leaves AcknowledgeInstructionMemory and the reply object is removed
		/// from the on-screen list.
		/// </summary>
		public void OnReceivingAcceptedRejectedResponse(MainInstructionModel acknowledgeInstruction)
		{
			InstitutionInstructionListView view = Application.Current.Windows.OfType<InstitutionInstructionListView>().FirstOrDefault();
			int removeSelectedAcknowledgeInstruction = 0;

			if (MainWindowVM.GetInstance.InstructionMemory != null && !MainWindowVM.GetInstance.InstructionMemory.ContainsKey(acknowledgeInstruction.SplitInstructionID))
			{
				SplitInstructionDetailsUMS orginalResponseModel = new SplitInstructionDetailsUMS();
				orginalResponseModel.SourceMember = Convert.ToInt32(SharedMemories.ConnectionMasterMemory.GETInstance.MemberId);
				orginalResponseModel.SourceTrader = Convert.ToInt32(SharedMemories.ConnectionMasterMemory.GETInstance.TraderId);
				orginalResponseModel.TargetMember = acknowledgeInstruction.InstMember;
				orginalResponseModel.TargetTrader = acknowledgeInstruction.InstDealer;

				if (acknowledgeInstruction.InstructionStatus == InstructionStatus.Accepted && acknowledgeInstruction.AUDFlag == Constants.FlagA)
				{
					// For a new accepted Add, GetTotalPendingQtyOfInstruction decides pending: 0
					// makes the full Quantity pending, any other total is used as is, and an
					// instruction whose traded quantity equals its Quantity shows 0 pending.
					int iDoneAwayQty = 0;
					iDoneAwayQty = CommonFunctions.GetTotalPendingQtyOfInstruction(acknowledgeInstruction.SplitInstructionID, iDoneAwayQty);
					if (iDoneAwayQty == 0)
					{
						acknowledgeInstruction.PendingQuantity = Convert.ToInt64(acknowledgeInstruction.Quantity);
						if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(acknowledgeInstruction.SplitInstructionID))
							acknowledgeInstruction.OtherTerminalQuantity = MainWindowVM.GetInstance.InstructionMemory[acknowledgeInstruction.SplitInstructionID].OtherTerminalQuantity;
					}
					else
					{
						acknowledgeInstruction.PendingQuantity = iDoneAwayQty;
						if (acknowledgeInstruction.TradedQuantity > 0)
						{
							if (acknowledgeInstruction.TradedQuantity == Convert.ToInt64(acknowledgeInstruction.Quantity))
							{
								acknowledgeInstruction.PendingQuantity = 0;
							}
						}
					}
				}
				#region Instruction Member Dealer Assignment
				// The member and dealer ids are joined with Constants.Underscore into the single
				// InstMemberDealer field shown in the list.
				acknowledgeInstruction.InstMemberDealer = acknowledgeInstruction.InstMember.ToString() + Constants.Underscore + acknowledgeInstruction.InstDealer.ToString();
				#endregion

				// Rejected instructions are stored in InstructionMemory too, but
				// UpdateInstructionStatus runs only for the ones that were not rejected.
				if (MainWindowVM.GetInstance.InstructionMemory != null && !MainWindowVM.GetInstance.InstructionMemory.ContainsKey(acknowledgeInstruction.SplitInstructionID) && (acknowledgeInstruction.InstructionStatus == InstructionStatus.Accepted || acknowledgeInstruction.InstructionStatus == InstructionStatus.Rejected))
				{
					MainWindowVM.GetInstance.InstructionMemory.Add(acknowledgeInstruction.SplitInstructionID, acknowledgeInstruction);
					if (acknowledgeInstruction.InstructionStatus != InstructionStatus.Rejected)
					{
						CommonFunctions.UpdateInstructionStatus(acknowledgeInstruction.SplitInstructionID);
					}
				}

				// The new instance is added to the list view only when the view is open and the
				// selected tab's filter would show it.
				if (view != null && InstitutionInstructionListViewModel.GetInstance != null && InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList != null && (acknowledgeInstruction.InstructionStatus == InstructionStatus.Accepted || acknowledgeInstruction.InstructionStatus == InstructionStatus.Rejected))
				{
					//This will update the data/add data according to the selected tab.
					if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == Constants.AllInstructions)
					{
						if (acknowledgeInstruction.InstructionStatus == InstructionStatus.Accepted || acknowledgeInstruction.InstructionStatus == InstructionStatus.Rejected || acknowledgeInstruction.InstructionStatus == InstructionStatus.R)
						{
							InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Add(acknowledgeInstruction);
							InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionCount = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Count;
						}
					}
					else if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == Constants.Accepted)
					{
						if (acknowledgeInstruction.InstructionStatus == InstructionStatus.Accepted)
						{
							InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Add(acknowledgeInstruction);
							InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionCount = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Count;
						}
					}
					else if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == Constants.Rejected)
					{
						if (acknowledgeInstruction.InstructionStatus == InstructionStatus.Rejected)
						{
							InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Add(acknowledgeInstruction);
							InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionCount = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Count;
						}
					}
					else if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == Constants.Revised)
					{
						if (acknowledgeInstruction.InstructionStatus == InstructionStatus.R)
						{
							InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Add(acknowledgeInstruction);
							InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionCount = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Count;
						}
					}
				}
			}
			else if (MainWindowVM.GetInstance.InstructionMemory != null && MainWindowVM.GetInstance.InstructionMemory.ContainsKey(acknowledgeInstruction.SplitInstructionID))
			{
				long iOldTradedQty = 0;
				long iOldPendingQty = 0;

				// Accepted delete on a known instruction: when nothing is at the exchange,
				// DeletedQuantity becomes Quantity minus traded and pending becomes 0, e.g. 100
				// ordered with 30 traded gives 70 deleted. The stored instance is updated in place
				// with the reply's updater ids and timestamps, and the open tab is then refreshed.
				if ((acknowledgeInstruction.InstructionStatus == InstructionStatus.Accepted && acknowledgeInstruction.AUDFlag == Constants.FlagD))
				{
					MainInstructionModel instruction1 = null;
					MainWindowVM.GetInstance.InstructionMemory.TryGetValue(acknowledgeInstruction.SplitInstructionID, out instruction1);

					if (instruction1 != null)
					{
						long originalQuantity = Convert.ToInt64(instruction1.Quantity);
						if (instruction1.ExchangeQuantity == 0)
						{							
							instruction1.DeletedQuantity = Convert.ToInt64(instruction1.Quantity) - instruction1.TradedQuantity;
							instruction1.PendingQuantity = 0;					
							CommonFunctions.PersonalDownloadFirstTraseLastTrade(instruction1.SplitInstructionID);
						}
						instruction1.InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
						instruction1.NewInstructionStatusDescription = InstructionStatus.Deleted.GetEnumDescription();
						instruction1.UpdatedMemberBy = acknowledgeInstruction.UpdatedMemberBy;
						instruction1.UpdatedTraderBy = acknowledgeInstruction.UpdatedTraderBy;
						instruction1.DisplayUpdatedMemberBy = acknowledgeInstruction.DisplayUpdatedMemberBy;
						instruction1.DisplayUpdatedTraderBy = acknowledgeInstruction.DisplayUpdatedTraderBy;
						instruction1.LastUpdated = acknowledgeInstruction.LastUpdated;
						instruction1.LastUpdateInDateTimeFormat = acknowledgeInstruction.LastUpdateInDateTimeFormat;

						MainWindowVM.GetInstance.InstructionMemory[acknowledgeInstruction.SplitInstructionID] = instruction1;
						CommonFunctions.UpdateInstructionStatus(acknowledgeInstruction.SplitInstructionID);

						if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == Constants.AllInstructions)
						{
							if (view != null && InstitutionInstructionListViewModel.GetInstance != null && InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList != null)
							{
								int indexOfUpdated = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.IndexOf(InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.FirstOrDefault(iii => iii.SplitInstructionID == acknowledgeInstruction.SplitInstructionID));

								if (indexOfUpdated >= 0)
								{
									// On the All tab the row is replaced by the stored instance,
									// which now reads Deleted.
									InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList[indexOfUpdated] = MainWindowVM.GetInstance.InstructionMemory[acknowledgeInstruction.SplitInstructionID];
								}
							}
						}
						else if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == Constants.Accepted)
						{
							if (view != null && InstitutionInstructionListViewModel.GetInstance != null && InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList != null)
							{
								int indexOfUpdated = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.IndexOf(InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.FirstOrDefault(iii => iii.SplitInstructionID == acknowledgeInstruction.SplitInstructionID));

								if (indexOfUpdated >= 0)
								{
									if (acknowledgeInstruction.InstructionStatus == InstructionStatus.Accepted && acknowledgeInstruction.AUDFlag == Constants.FlagD)
									{
										// On the Accepted tab an accepted delete removes the row
										// and refreshes the count.
										InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.RemoveAt(indexOfUpdated);
										InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionCount = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Count;
									}
									else if (acknowledgeInstruction.InstructionStatus == InstructionStatus.FE)
									{
										InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.RemoveAt(indexOfUpdated);
										InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionCount = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Count;
									}
									else
									{
										InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList[indexOfUpdated] = acknowledgeInstruction;
									}
								}
							}
						}
						else if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == InstructionStatus.DA.GetEnumDescription())
						{
							if (acknowledgeInstruction.InstructionStatus == InstructionStatus.FE)
							{
								InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Add(instruction1);
								InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionCount = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Count;
							}
						}
						else if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == InstructionStatus.FE.GetEnumDescription())
						{
							// The FE tab gains the stored instance when its stored status is FE
							// and it is not listed yet; the count is refreshed either way.
							if (instruction1.InstructionStatus == InstructionStatus.FE)
							{
								if (!InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Any(iii => iii.SplitInstructionID == instruction1.SplitInstructionID))
								{
									InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Add(instruction1);
								}
								InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionCount = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Count;
							}
						}
						if (acknowledgeInstruction.InstructionStatus == InstructionStatus.DA && OnDeleteQuantity != null)
						{
							OnDeleteQuantity(iOldTradedQty, iOldPendingQty, acknowledgeInstruction.SplitInstructionID);
						}
					}
				}
				else
				{
					// Any reply other than an accepted delete is applied as a modify: the new
					// Quantity is the old one plus the increment, but a decrease is capped at the
					// current pending quantity. Example: Quantity 100 and increment -30 gives 80
					// when 20 is pending and 70 when 40 is pending.
					long originalQuantity = Convert.ToInt64(acknowledgeInstruction.Quantity);
					int totalPendingQuantity = 0;
					int avgPriceQuantity = 0;
					#region if soft modify assign the order not as pending which in prev was fe
					if (acknowledgeInstruction.SplitIncreamentalQuantity < 0)
					{
						long originalModified = (acknowledgeInstruction.SplitIncreamentalQuantity) * -1;
						long pendingModified = MainWindowVM.GetInstance.InstructionMemory[acknowledgeInstruction.SplitInstructionID].PendingQuantity;
						if (pendingModified < originalModified)
						{
							pendingModified = pendingModified * -1;
							originalQuantity = originalQuantity + pendingModified;
						}
						else
						{
							originalQuantity = originalQuantity + acknowledgeInstruction.SplitIncreamentalQuantity;
						}
					}
					else
					{
						originalQuantity = originalQuantity + acknowledgeInstruction.SplitIncreamentalQuantity;
					}
					#endregion
					acknowledgeInstruction.SplitIncreamentalQuantity = 0;
					acknowledgeInstruction.Quantity = originalQuantity.ToString();
					int totalTradedQuantity = 0;
					int totalCumilativeQty = 0;
					// Pending is recomputed from totals over the instruction's orders: with
					// nothing pending and nothing traded the whole new Quantity is pending;
					// otherwise it is Quantity minus the sum of both totals and the average price
					// is refreshed. Example: Quantity 80 with 10 pending and 25 traded gives 45.
					totalPendingQuantity = CommonFunctions.GetTotalPendingQtyOfInstruction(acknowledgeInstruction.SplitInstructionID, totalPendingQuantity);
					totalTradedQuantity = CommonFunctions.GetTotalTradedQtyofInstruction(acknowledgeInstruction.SplitInstructionID, totalTradedQuantity);
					//To get pending quantity if any
					acknowledgeInstruction.OtherTerminalQuantity = MainWindowVM.GetInstance.InstructionMemory[acknowledgeInstruction.SplitInstructionID].OtherTerminalQuantity;
					if (totalPendingQuantity == 0 && totalTradedQuantity == 0)
					{
						acknowledgeInstruction.PendingQuantity = Convert.ToInt64(acknowledgeInstruction.Quantity);
					}
					else
					{
						totalCumilativeQty = totalPendingQuantity + totalTradedQuantity;
						acknowledgeInstruction.AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(acknowledgeInstruction, avgPriceQuantity);
						acknowledgeInstruction.AvgPriceInString = CommonFunctions.ConvertPriceToString(acknowledgeInstruction.AvgPrice, 4);
						acknowledgeInstruction.PendingQuantity = Convert.ToInt64(acknowledgeInstruction.Quantity) - totalCumilativeQty;
					}
					acknowledgeInstruction.TradedQuantity = totalTradedQuantity;
					// OtherTerminalQuantity and ExchangeQuantity are copied from the stored
					// instance because the reply object replaces that instance just below.
					acknowledgeInstruction.ExchangeQuantity = MainWindowVM.GetInstance.InstructionMemory[acknowledgeInstruction.SplitInstructionID].ExchangeQuantity;
					#region Instruction Member Dealer Assignment
					acknowledgeInstruction.InstMemberDealer = acknowledgeInstruction.InstMember.ToString() + Constants.Underscore + acknowledgeInstruction.InstDealer.ToString();
					#endregion
					acknowledgeInstruction.IsInstructionActive = true;
					if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(acknowledgeInstruction.SplitInstructionID))
					{
						// The reply object itself becomes the stored instance, and on the All or
						// Accepted tab the list row is swapped for it.
						MainWindowVM.GetInstance.InstructionMemory[acknowledgeInstruction.SplitInstructionID] = acknowledgeInstruction;
						CommonFunctions.UpdateInstructionStatus(acknowledgeInstruction.SplitInstructionID);
					}
					// Called even when InstructionMemory did not end up holding the id.
					CommonFunctions.PersonalDownloadFirstTraseLastTrade(acknowledgeInstruction.SplitInstructionID);						

					if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == Constants.AllInstructions)
					{
						if (view != null && InstitutionInstructionListViewModel.GetInstance != null && InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList != null)
						{
							int indexOfUpdated = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.IndexOf(InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.FirstOrDefault(iii => iii.SplitInstructionID == acknowledgeInstruction.SplitInstructionID));

							if (indexOfUpdated >= 0)
							{
								InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList[indexOfUpdated] = acknowledgeInstruction;
							}
						}
					}
					else if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == Constants.Accepted)
					{
						if (view != null && InstitutionInstructionListViewModel.GetInstance != null && InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList != null)
						{
							int indexOfUpdated = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.IndexOf(InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.FirstOrDefault(iii => iii.SplitInstructionID == acknowledgeInstruction.SplitInstructionID));

							if (indexOfUpdated >= 0)
							{
								InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList[indexOfUpdated] = acknowledgeInstruction;
							}
						}
					}
				}
			}
			// The id always leaves AcknowledgeInstructionMemory here, whichever branch ran above.
			if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory != null && MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(acknowledgeInstruction.SplitInstructionID))
			{
				MainWindowVM.GetInstance.AcknowledgeInstructionMemory.Remove(acknowledgeInstruction.SplitInstructionID);
			}
			
			#region remove in dictionary 
			// The list removal passes the reply object itself, and the count is refreshed from the
			// list afterwards.
			if (AcknowledgeInstructionList != null && AcknowledgeInstructionList.Any())
			{
				AcknowledgeInstructionList.Remove(acknowledgeInstruction);
				removeSelectedAcknowledgeInstruction = removeSelectedAcknowledgeInstruction + 1;
			}
			AcknowledgeInstructionCount = AcknowledgeInstructionList.Count;
			#endregion
		}

		/// <summary>
		/// This method is used to send the accepted or rejected status back to ums
		/// </summary>
		/// <param name="acknowledgeInstruction"></param>
		/// <param name="respondInstructionstatus"></param>
		private void SendAcceptedInstruction(MainInstructionModel acknowledgeInstruction, InstructionStatus respondInstructionstatus)
		{
			// Nothing is sent when the instruction is null.
			if (acknowledgeInstruction != null)
			{
				//These structure are not according to db. But used to send acknowledge instruction
				ETraderSplitInstructionRequest responseModel = new ETraderSplitInstructionRequest();
				// One record per request, so a batch goes out as one request per instruction.
				responseModel.NoOfRecords = 1;

				// DeletedQuantity is set for an accepted delete and again unconditionally below,
				// so it is sent in every case; AcceptedQuantity is set only for an accepted
				// modify.
				if (respondInstructionstatus == InstructionStatus.Accepted && acknowledgeInstruction.AUDFlag == Constants.FlagD)
				{
					responseModel.DeletedQuantity = acknowledgeInstruction.DeletedQuantity;
				}
				if (respondInstructionstatus == InstructionStatus.Accepted && acknowledgeInstruction.AUDFlag == Constants.FlagM)
				{
					responseModel.AcceptedQuantity = acknowledgeInstruction.AcceptedQuantity;
				}

				responseModel.Account = acknowledgeInstruction.Account;
				responseModel.AUDFlag = acknowledgeInstruction.AUDFlag;
				responseModel.BuyOrSell = acknowledgeInstruction.BuyOrSell;
				// The price is sent as an integer number of hundredths: 123.45 becomes 12345.
				// Convert.ToInt32 rounds halves to even, so 0.125 gives 12.5 and is sent as 12.
				responseModel.ConditionPrice = Convert.ToInt32(Convert.ToDouble(acknowledgeInstruction.ConditionPrice) * 100);
				responseModel.CopyParentInst = acknowledgeInstruction.CopyParentInst;
				responseModel.DeletedQuantity = acknowledgeInstruction.DeletedQuantity;
				responseModel.DisclosedQuantity = Convert.ToInt32(acknowledgeInstruction.DisclosedQuantity);
				responseModel.Duration = Convert.ToInt16(acknowledgeInstruction.Duration);
				responseModel.EndTime = Convert.ToString(acknowledgeInstruction.EndTime);
				// Boolean flags travel as the strings "1" and "0".
				responseModel.IsEndTimeEOD = acknowledgeInstruction.IsEndTimeEOD ? "1" : "0";
				responseModel.Filler3 = 0;//for NSE change					
				// When SplitDeleteReasonVM holds a non-null SplitDeleteReason, that text is sent
				// in place of the instruction's own Instruction text.
				if (SplitDeleteReasonVM.GetInstance.SplitDeleteReason != null)
				{
					responseModel.Instruction = SplitDeleteReasonVM.GetInstance.SplitDeleteReason;
				}
				else
				{
					responseModel.Instruction = Convert.ToString(acknowledgeInstruction.Instruction);
				}
				// The instruction type is sent by name, as the split instruction request sends it.
				responseModel.InstructionType = acknowledgeInstruction.InstructionType.ToString();
				responseModel.Interval = Convert.ToInt16(acknowledgeInstruction.Interval);
				responseModel.IsManualInstruction = "0";
				responseModel.IsOnlineUMS = "1";
				responseModel.IsEndTimeCustom = acknowledgeInstruction.IsEndTimeCustom ? "1" : "0";
				responseModel.IsMaxVolume = acknowledgeInstruction.IsMaxVolume ? "1" : "0";
				responseModel.SplitIncreamentalQuantity = acknowledgeInstruction.SplitIncreamentalQuantity;
				responseModel.ParentInstructionID = Convert.ToInt32(acknowledgeInstruction.ParentInstructionID);
				// Price condition AVG is sent as flag A; every other condition is sent as N.
				responseModel.PriceCondition = acknowledgeInstruction.PriceCondition == PriceConditionType.AVG ? Constants.FlagA : Constants.FlagN;
				responseModel.SplitInstructionID = Convert.ToInt32(acknowledgeInstruction.SplitInstructionID);
				responseModel.Quantity = Convert.ToInt64(acknowledgeInstruction.Quantity);
				responseModel.InstructionStatus = respondInstructionstatus.ToString();
				// Records the requested status on the shared acknowledge entry; the indexer throws
				// if the id has already left AcknowledgeInstructionMemory.
				MainWindowVM.GetInstance.AcknowledgeInstructionMemory[acknowledgeInstruction.SplitInstructionID].InstructionStatusBeforeAcceptReject = respondInstructionstatus;

				responseModel.ReplyText = Constants.Space;
				responseModel.RetentionType = Convert.ToInt16(acknowledgeInstruction.Retention);
				responseModel.ScripCode = Convert.ToInt32(acknowledgeInstruction.ScripCode);
				responseModel.SourceMember = Convert.ToInt32(SharedMemories.ConnectionMasterMemory.GETInstance.MemberId);
				responseModel.SourceTrader = Convert.ToInt32(SharedMemories.ConnectionMasterMemory.GETInstance.TraderId);
				responseModel.SplitInstructionID = Convert.ToInt32(acknowledgeInstruction.SplitInstructionID);
				responseModel.StartTime = Convert.ToString(acknowledgeInstruction.StartTime);
				responseModel.IsStartTime = acknowledgeInstruction.IsStartTime ? "1" : "0";
				responseModel.TargetMember = Convert.ToInt32(acknowledgeInstruction.InstMember);
				responseModel.TargetTrader = Convert.ToInt32(acknowledgeInstruction.InstDealer);
				responseModel.TradedQuantity = Convert.ToInt64(acknowledgeInstruction.TradedQuantity);
				responseModel.MaxVolume = Convert.ToInt32(acknowledgeInstruction.MaxVolume);
				responseModel.Filler4 = acknowledgeInstruction.InternalRemarksForSplit;

				responseModel.InstructionTimeStamp = acknowledgeInstruction.LastUpdated;
				responseModel.IsDeleted = acknowledgeInstruction.IsDeleted ? "1" : "0";
				// The Inst fields repeat the target member and trader, and the Bolt fields repeat
				// this terminal's source member and trader.
				responseModel.InstMember = responseModel.TargetMember;
				responseModel.InstTrader = responseModel.TargetTrader;
				responseModel.BoltMember = responseModel.SourceMember;
				responseModel.BoltTrader = responseModel.SourceTrader;
				responseModel.CreatedMemberBy = acknowledgeInstruction.CreatedMemberBy;
				responseModel.CreatedTraderBy = acknowledgeInstruction.CreatedTraderBy;
				responseModel.UpdatedMemberBy = acknowledgeInstruction.UpdatedMemberBy;
				responseModel.UpdatedTraderBy = acknowledgeInstruction.UpdatedTraderBy;
				responseModel.FundManagerId = acknowledgeInstruction.FundManagerId;
				responseModel.LocalTimeStamp = string.Empty;
				responseModel.CharFiller1 = string.Empty;
				responseModel.CharFiller2 = string.Empty;
				responseModel.Reason2 = string.Empty;
				responseModel.FirstTradeTime = string.IsNullOrEmpty(acknowledgeInstruction.FirstTradeTime) ? string.Empty : acknowledgeInstruction.FirstTradeTime;
				responseModel.LastTradeTime = string.IsNullOrEmpty(acknowledgeInstruction.LastTradeTime) ? string.Empty : acknowledgeInstruction.LastTradeTime;
				responseModel.ISIN = acknowledgeInstruction.ISIN != null ? acknowledgeInstruction.ISIN : string.Empty;
				responseModel.RejectionReason = string.IsNullOrEmpty(acknowledgeInstruction.RejectionReason) ? string.Empty : acknowledgeInstruction.RejectionReason;
				responseModel.MktVolZALVITRO_First = acknowledgeInstruction.MktVolZALVITRO_First;
				responseModel.MktVolNSE_First = acknowledgeInstruction.MktVolNSE_First;

				// A, M and D flags are logged under the same request name and path; any other flag
				// is sent without a log entry.
				if (acknowledgeInstruction.AUDFlag == Constants.FlagA)
					Util.SaveLog(acknowledgeInstruction, "Send" + acknowledgeInstruction.InstructionStatusDescription + "Request", InstructionAndComponentLogPaths.AcceptRejectRequest, Constants.SaveTextLog);
				else if (acknowledgeInstruction.AUDFlag == Constants.FlagM)
					Util.SaveLog(acknowledgeInstruction, "Send" + acknowledgeInstruction.InstructionStatusDescription + "Request", InstructionAndComponentLogPaths.AcceptRejectRequest, Constants.SaveTextLog);
				else if (acknowledgeInstruction.AUDFlag == Constants.FlagD)
					Util.SaveLog(acknowledgeInstruction, "Send" + acknowledgeInstruction.InstructionStatusDescription + "Request", InstructionAndComponentLogPaths.AcceptRejectRequest, Constants.SaveTextLog);

				// A new processor is created for each request, and it receives the completed model
				// for sending.
				INSTAuthenticationProcessor authenticationProcessor = new INSTAuthenticationProcessor();
				authenticationProcessor.ProcessAcceptRejectInstructionAcknowledementUMSRequest(responseModel);
			}
		}

		/// <summary>
		/// Reject flow: requires a connection, a non-empty list and a reason free of Seperator and
		/// DefaultProfileDefine. A single selected pending delete is checked first; after a Yes to
		/// the confirmation, each selected pending add or modify is marked Rejected and queued, a
		/// delete is queued only when its stored instruction is FE, and the first queued item is
		/// sent.
		/// </summary>
		private void RejectInstruction()
		{
			if (!SharedMemories.ConnectionMasterMemory.GETInstance.IsInstServerConnected)
			{
				CommonFunctions.IsInstServerConnectedCheck();
			}
			else if (AcknowledgeInstructionList == null || AcknowledgeInstructionList.Count() == 0)
			{
				ReplyMessage = Message.Selectittoreject;
				propertyNameAndValueText1 = Message.ReplyMessage;
				CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, memberIdValue, tradeIdValue);
			}
			else if (string.IsNullOrEmpty(RejectionReason) || string.IsNullOrWhiteSpace(RejectionReason))
			{
				ReplyMessage = Message.Notemptyreason;
				propertyNameAndValueText1 = Message.RejectionReason;
				CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, memberIdValue, tradeIdValue);
			}
			else
			{
				//RejectionReason should not contain ,
				if (!string.IsNullOrWhiteSpace(RejectionReason))
				{
					if (RejectionReason.Contains(Constants.Seperator) || RejectionReason.Contains(Constants.DefaultProfileDefine))
					{
						ReplyMessage = Message.chknotcontains;
						propertyNameAndValueText1 = Message.RejectionReason;
						CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, memberIdValue, tradeIdValue);
						return;
					}
				}

				if (SelectedAcknowledgeInstructionList != null && SelectedAcknowledgeInstructionList.Any())
				{
					// A single pending delete is pre-marked Rejected when its instruction is FE in
					// memory; when it exists but is not FE, or is missing from memory, the reject
					// is refused with a message.
					if (SelectedAcknowledgeInstructionList.Count == 1)
					{
						if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SelectedAcknowledgeInstructionList[0].SplitInstructionID))
						{
							if (MainWindowVM.GetInstance.InstructionMemory[SelectedAcknowledgeInstructionList[0].SplitInstructionID].InstructionStatus == InstructionStatus.FE)
							{
								if (SelectedAcknowledgeInstructionList[0].InstructionStatus == InstructionStatus.P && SelectedAcknowledgeInstructionList[0].AUDFlag == Constants.FlagD)
								{
									SelectedAcknowledgeInstructionList[0].InstructionStatus = InstructionStatus.Rejected;
								}
							}
							else if (SelectedAcknowledgeInstructionList[0].InstructionStatus == InstructionStatus.P && SelectedAcknowledgeInstructionList[0].AUDFlag == Constants.FlagD)
							{
								ReplyMessage = Message.Notprocessed;
								propertyNameAndValueText1 = Message.ReplyMessage;
								CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, SelectedAcknowledgeInstructionList[0].ParentInstructionID, SelectedAcknowledgeInstructionList[0].SplitInstructionID);
								return;
							}
						}
						else if (SelectedAcknowledgeInstructionList[0].InstructionStatus == InstructionStatus.P && SelectedAcknowledgeInstructionList[0].AUDFlag == Constants.FlagD)
						{
							ReplyMessage = Message.Orderfilledalready;
							propertyNameAndValueText1 = Message.ReplyMessage;
							CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, SelectedAcknowledgeInstructionList[0].ParentInstructionID, SelectedAcknowledgeInstructionList[0].SplitInstructionID);
							return;
						}
					}
					// WinForms message box with No as the default button, so pressing Enter
					// declines the reject.
					System.Windows.Forms.DialogResult result = System.Windows.Forms.MessageBox.Show(Message.Rejectallselectedinstructions, Warning.Warning, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2);
					if (result == System.Windows.Forms.DialogResult.Yes)
					{
						if (SelectedAcknowledgeInstructionList != null && SelectedAcknowledgeInstructionList.Any() && acceptRejectInstructionList != null)
						{
							int removeRejectedOrderSplitInstruction = 0;
							acceptRejectInstructionList.Clear();
							foreach (MainInstructionModel itemAcknowledgeInstruction in SelectedAcknowledgeInstructionList)
							{
								// The reason is stamped on every selected item, including those
								// that end up not queued.
								itemAcknowledgeInstruction.RejectionReason = RejectionReason;
								// Each branch tests the status and flag; a selected item that
								// matches none of them is not queued.
								if (itemAcknowledgeInstruction.InstructionStatus == InstructionStatus.P && itemAcknowledgeInstruction.AUDFlag == Constants.FlagA)
								{
									itemAcknowledgeInstruction.InstructionStatus = InstructionStatus.Rejected;
									itemAcknowledgeInstruction.InstructionStatusDescription = InstructionStatus.Rejected.GetEnumDescription();
									itemAcknowledgeInstruction.NewInstructionStatusDescription = InstructionStatus.Rejected.GetEnumDescription();
									acceptRejectInstructionList.Add(itemAcknowledgeInstruction);
								}
								else if (itemAcknowledgeInstruction.InstructionStatus == InstructionStatus.P && itemAcknowledgeInstruction.AUDFlag == Constants.FlagM)
								{
									// A rejected modify updates InstructionStatusDescription only;
									// NewInstructionStatusDescription keeps its earlier value.
									itemAcknowledgeInstruction.InstructionStatus = InstructionStatus.Rejected;
									itemAcknowledgeInstruction.InstructionStatusDescription = InstructionStatus.Rejected.GetEnumDescription();
									acceptRejectInstructionList.Add(itemAcknowledgeInstruction);
								}
								else if (itemAcknowledgeInstruction.InstructionStatus == InstructionStatus.P && itemAcknowledgeInstruction.AUDFlag == Constants.FlagD || itemAcknowledgeInstruction.InstructionStatus == InstructionStatus.Rejected && itemAcknowledgeInstruction.AUDFlag == Constants.FlagD)
								{
									// Matches a pending delete or one already marked Rejected by
									// the single-item check above, but queues it only when the
									// stored instruction is FE.
									if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(itemAcknowledgeInstruction.SplitInstructionID))
									{
										if (MainWindowVM.GetInstance.InstructionMemory[itemAcknowledgeInstruction.SplitInstructionID].InstructionStatus == InstructionStatus.FE)
										{
											itemAcknowledgeInstruction.InstructionStatus = InstructionStatus.Rejected;
											acceptRejectInstructionList.Add(itemAcknowledgeInstruction);
										}
									}
								}
							}
							// With nothing queued, nothing is sent and the screen stays enabled.
							if (acceptRejectInstructionList != null && acceptRejectInstructionList.Any())
							{
								IsEnableInstructionAcknowledgeScreen = false;
								SendAcceptedInstruction(acceptRejectInstructionList[0], acceptRejectInstructionList[0].InstructionStatus);
							}

						}
						else
						{
							ReplyMessage = Message.Selectittoreject;
							propertyNameAndValueText1 = Message.ReplyMessage;
							CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, memberIdValue, tradeIdValue);
						}
					}
				}
				else
				{
					ReplyMessage = Message.Selectittoreject;
					propertyNameAndValueText1 = Message.ReplyMessage;
					CommonFunctions.WriteIntoInstitueErrorLogFile(Constants.LogErrorPath, screenName, propertyNameAndValueText1, propertyNameAndValueText2, propertyNameAndValueText3, propertyNameAndValueText4, ReplyMessage, memberIdValue, tradeIdValue);
				}
			}

		}

		//we are using this when a trade is received
		private void UpdateInstructionQuantityWiseForTradeReceive(long iTradeQty, int iSplitInstructionId)
		{
			// Handler for InstitutionInstructionListViewModel.OnTradeReceive: adds the traded
			// quantity to the copy held in AcknowledgeInstructionMemory and marks it FE once
			// traded equals Quantity, e.g. Quantity 100 with 70 traded plus a 30 trade gives FE.
			// Nothing happens when the id is not on screen or not in that memory.
			if (AcknowledgeInstructionList != null && AcknowledgeInstructionList.Any(ack => ack.SplitInstructionID == iSplitInstructionId))
			{
				// The index is taken before the update so the changed object can replace the row
				// at the same position and the grid shows it.
				int indexOfUpdated = AcknowledgeInstructionList.IndexOf(AcknowledgeInstructionList.FirstOrDefault(iii => iii.SplitInstructionID == iSplitInstructionId));
				MainInstructionModel mainInstructionModelTemp = null;
				MainWindowVM.GetInstance.AcknowledgeInstructionMemory.TryGetValue(iSplitInstructionId, out mainInstructionModelTemp);
				if (mainInstructionModelTemp != null)
				{
					mainInstructionModelTemp.TradedQuantity = mainInstructionModelTemp.TradedQuantity + iTradeQty;
					if (Convert.ToInt64(mainInstructionModelTemp.Quantity) == mainInstructionModelTemp.TradedQuantity)
					{
						mainInstructionModelTemp.InstructionStatus = InstructionStatus.FE;
					}
					MainWindowVM.GetInstance.AcknowledgeInstructionMemory[mainInstructionModelTemp.SplitInstructionID] = mainInstructionModelTemp;
					AcknowledgeInstructionList[indexOfUpdated] = mainInstructionModelTemp;
				}
			}
		}
		#region SoundAlert
		/// <summary>
		/// Toggles the screen's sound setting and persists it through MainWindowVM.parser. Any
		/// value other than Enable or Disable, including empty, counts as on and is switched to
		/// Disable.
		/// </summary>
		private void SoundAlert()
		{
			if (SoundAlertP == Constants.Enable)
			{
				MainWindowVM.parser.AddSetting(Constants.SoundAlertAcknowldgScreen, Constants.SoundAlert, Constants.Disable);
				SoundAlertP = Constants.Disable;
				MessageBox.Show(Message.Soundalertondisabled, Constants.SoundAlert, MessageBoxButton.OK, MessageBoxImage.Information);
			}
			else if (SoundAlertP == Constants.Disable)
			{
				MainWindowVM.parser.AddSetting(Constants.SoundAlertAcknowldgScreen, Constants.SoundAlert, Constants.Enable);
				SoundAlertP = Constants.Enable;
				MessageBox.Show(Message.Soundalertondenabled, Constants.SoundAlert, MessageBoxButton.OK, MessageBoxImage.Information);
			}
			else
			{
				MainWindowVM.parser.AddSetting(Constants.SoundAlertAcknowldgScreen, Constants.SoundAlert, Constants.Disable);
				SoundAlertP = Constants.Disable;
				MessageBox.Show(Message.Soundalertondisabled, Constants.SoundAlert, MessageBoxButton.OK, MessageBoxImage.Information);
			}
		}
		#endregion
		#endregion
		#endregion
	}
}

/*
 * Backs a column-profile editor for one screen. It loads the user's saved column settings for
 * mintScreenId from the server, turns them into a checkable list, and posts the edited choices
 * back. ReadScreenNames is the entry point: it fills a shared list of screen names from a
 * comma-separated file in the startup folder, preselects the name for mintScreenId, and then calls
 * PreProcess. PreProcess requests the records, keeps them in mobjRecordHelper and creates the
 * Launchpad used later. SaveData, reached through OnSave, needs PreProcess to have run first,
 * because it reads mobjRecordHelper, launchpad and the field-name array that PreProcess fills.
 * ApplyStyleToGrid themes the headers of the DataGrid assigned to grdColProfNew.
 */
using System;
using System.ComponentModel;
using System.Collections.ObjectModel;
using CommonFrontEnd.Common;
using System.Windows.Media;
using System.Collections.Generic;
using System.Collections;
using Utilities;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using Microsoft.Win32;
using RecordSplitter;
using System.IO;
using CommonFrontEnd.Model;
using CommonFrontEnd.ViewModel.UserControlVM;


namespace CommonFrontEnd.ViewModel
{
    public class ColumnProfileNewVM : INotifyPropertyChanged
    {
        /// <summary>
        /// Screen id values compared with mintScreenId. OnSave uses several of them to decide which
        /// screens skip saving.
        /// </summary>
        private enum ScreenIds
        {
            ScreenColumnOrder = 12,
            ScreenColumnWidthSplit = 5,
            ScreenColumnIds = 6,
            ScreenColumnNames = 7,
            ErrorManagement = 8,
            Alerts = 70,
            Settings = 140,
            Edit = 94,
            Create = 92,
            LoadScript = 89,
            LOADINCONNEXIONCALL = 90,
            SAVE = 91,
            Report = 107,
            Attach = 61,
            PriceCrossTicks = 14,
            ExecuteLayout = 16,
            ExecuteLayoutReset = 17,
            ExecuteEvents = 108,
            HotEvents = 155,
            EditSimBookMessage = 80,
            MsgSubID = 86,
            Input = 11,
            Messages = 71,
            MultiLeg = 85,
            PROFILE_USERSCREENOPTION = 87,
            PROFILE_USERSCREEN = 88,
            Delete = 13,
            Filter = 15,
            HotKeys = 72,
            HotKeyEditor = 145,
            DNA_SCENARIOBUILDER = 1004,
            TABATEQUOTE_UIPERLANG = 22,
            CHRIS_ETRP = 2000,
            Confirm = 911,
            ORDERHISTORY = 861,
            COMPLIANCE_VIEWERTRADE_WATCH = 11005,
            GET_COMPLIANCERULE = 11006,
            GET_LOCALSCRIPTFILE = 9000
        }

        /// <summary>
        /// Field indexes within one record of the load response, as read with getField(record,
        /// field). In SaveData they are also slot offsets inside each row's block of the request
        /// arrays, at i1 * k + field.
        /// </summary>
        private enum ScreenColumnFields
        {
            Id = 0,
            UserId = 1,
            ModeId = 2,
            ScreenID = 3,
            ScreenFieldID = 4,
            Position = 5,
            CreatedBy = 6,
            CreatedAt = 7,
            LastUpdatedBy = 8,
            LastUpdatedAt = 9,
            Width = 12,
            REMOVABLE = 14,
            List = 15,
            IsDefault = 16,
            Is_Allowed = 17
        }

        /// <summary>
        /// Field layout ApplyStyleToGrid uses to read a width (index 3). This differs from ScreenColumnFields,
        /// where width is index 12, so pass a RecordHelper in this layout only.
        /// </summary>
        private enum ColumnsProfileFields
        {
            Id = 0,
            UserId = 1,
            ModeId = 2,
            Width = 3,
            ScreenId = 4,
            ScreenFieldId = 5,
            Position = 6,
            CreatedBy = 7,
            CreatedAt = 8,
            LastUpdatedBy = 9,
            LastUpdatedAt = 10,
            Field1 = 11,
            Field2 = 12,
            Field3 = 13,
            Field4 = 14,
            RowState = 15
        }


        /// <summary>
        /// Replaced with a new instance on every PreProcess call, and SaveData sends through it. It
        /// stays null until PreProcess has run.
        /// </summary>
        public Launchpad launchpad;
        /// <summary>
        /// Screen ids 86 and 9000 are the ids for which PreProcess loads records but builds no list
        /// items.
        /// </summary>
        private const int ColumnsProfile = 86;
        private const int ColConnexion = 9000;

        public static string URL_PRE_EDIT_USER_SCREEN_FIELD = IGRCommonStrings.URL_PRE_EDIT_USER_SCREEN_FIELD;

        /// <summary>
        /// Public backing field for grdColProfNew. Nothing in the constructor sets it, so it starts
        /// out null.
        /// </summary>
        public System.Windows.Controls.DataGrid _grdColProfNew;

        public System.Windows.Controls.DataGrid grdColProfNew
        {
            get { return _grdColProfNew; }
            set { _grdColProfNew = value; }
        }

        /// <summary>
        /// The constructor builds both brushes from the minor and font theme colours before
        /// ApplyStyleToGrid reads them. The grid is still null here, so that call only builds a
        /// style and applies nothing; call it again after grdColProfNew is assigned.
        /// </summary>
        public ColumnProfileNewVM()
        {
            objhScreenHash = new Hashtable();
            objColumnList = new ObservableCollection<ColumnProfileNewModel>();
            ThemeBrush = new System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromRgb((byte)LaunchpadThemeSetting.gintMinorR, (byte)LaunchpadThemeSetting.gintMinorG, (byte)LaunchpadThemeSetting.gintMinorB));
            ThemeFontBrush = new System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromRgb((byte)LaunchpadThemeSetting.gintFontR, (byte)LaunchpadThemeSetting.gintFontG, (byte)LaunchpadThemeSetting.gintFontB));
            ApplyStyleToGrid();

        }

        /// <summary>
        /// Starting the event with an empty delegate means NotifyStaticPropertyChanged can invoke
        /// it without a null check. The sender is null because the event is static.
        /// </summary>
        public static event System.EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// The default empty name follows the WPF convention of reporting that every property
        /// changed.
        /// </summary>
        void NotifyPropertyChange(string name = "")
        {
            if (PropertyChanged != null)
            {
                PropertyChangedEventArgs args = new PropertyChangedEventArgs(name);
                PropertyChanged(this, args);
            }
        }

        private System.Windows.Media.Color _ThemeBrushColor;

        public System.Windows.Media.Color ThemeBrushColor
        {
            get { return _ThemeBrushColor; }
            set { _ThemeBrushColor = value; NotifyPropertyChange(BowConstants.BOWDef.VNPropertyNameConstants.PROP_THEMEBRUSHCOLOR); }
        }

        private System.Windows.Media.Brush _ThemeFontBrush;

        public System.Windows.Media.Brush ThemeFontBrush
        {
            get { return _ThemeFontBrush; }
            set { _ThemeFontBrush = value; NotifyPropertyChange(BowConstants.BOWDef.VNPropertyNameConstants.PROP_THEMEFONTBRSUH); }
        }

        private System.Windows.Media.Brush _ThemeBrush;

        public System.Windows.Media.Brush ThemeBrush
        {
            get { return _ThemeBrush; }
            set { _ThemeBrush = value; NotifyPropertyChange(BowConstants.BOWDef.VNPropertyNameConstants.PROP_THEMEBRSUH); }
        }

        /// <summary>
        /// Builds a single header Style and shares it across all columns: theme font and
        /// background, centred content, a border in the major-grade theme colour, and a visible
        /// separator drawn by a right-hand border of thickness 1.
        /// </summary>
        public void ApplyStyleToGrid(RecordHelper lobjRecordHelper = null)
        {
            Style st = new Style();
            st.Setters.Add(new Setter(Control.ForegroundProperty, ThemeFontBrush));
            st.Setters.Add(new Setter(Control.BackgroundProperty, ThemeBrush));
            st.Setters.Add(new Setter(Control.HorizontalContentAlignmentProperty, System.Windows.HorizontalAlignment.Center));
            st.Setters.Add(new Setter(Control.BorderBrushProperty, new SolidColorBrush(Color.FromRgb((byte)LaunchpadThemeSetting.gintMajorGrade1R, (byte)LaunchpadThemeSetting.gintMajorGrade1G, (byte)LaunchpadThemeSetting.gintMajorGrade1B))));
            st.Setters.Add(new Setter(DataGridColumnHeader.SeparatorVisibilityProperty, Visibility.Visible));
            st.Setters.Add(new Setter(DataGridColumnHeader.BorderThicknessProperty, new Thickness(0, 0, 1, 0)));
            if (grdColProfNew != null)
            {
                for (int i = 0; i < this.grdColProfNew.Columns.Count; i++)
                {
                    this.grdColProfNew.Columns[i].HeaderStyle = st;
                    // With a helper, column i takes its width from getField(3, i): the Width value
                    // (3) is the first argument and the column index is the second. int.Parse
                    // throws on text that is not an integer. Without a helper, every column is 80
                    // wide.
                    if (lobjRecordHelper != null)
                    {
                        //Setting width
                        this.grdColProfNew.Columns[i].Width = int.Parse(lobjRecordHelper.getField((int)ColumnsProfileFields.Width, i));
                    }
                    else
                    {
                        this.grdColProfNew.Columns[i].Width = 80;
                    }
                }

            }
        }

        private ObservableCollection<ColumnProfileNewModel> _objColumnList;

        /// <summary>
        /// The setter raises the static event, not the instance PropertyChanged event.
        /// </summary>
        public ObservableCollection<ColumnProfileNewModel> objColumnList
        {
            get { return _objColumnList; }
            set { _objColumnList = value; NotifyStaticPropertyChanged(BowConstants.BOWDef.VNPropertyNameConstants.PROP_OBJCOLUEMNLIST); }
        }

        /// <summary>
        /// The backing field is static, so every instance shares one screen list. ReadScreenNames
        /// clears it and then appends to it.
        /// </summary>
        private static ObservableCollection<string> _objScreenList;

        public ObservableCollection<string> objScreenList
        {
            get { return _objScreenList; }
            set { _objScreenList = value; NotifyStaticPropertyChanged(BowConstants.BOWDef.VNPropertyNameConstants.PROP_OBJCOLUEMNLIST); }
        }

        private string _VMScreenListSelectionChngd;

        /// <summary>
        /// A non-null value that differs from the current one is stored and notified. An equal
        /// value is ignored. Null is stored without any notification.
        /// </summary>
        public string VMScreenListSelectionChngd
        {
            get { return _VMScreenListSelectionChngd; }
            set
            {
                if (value != null && _VMScreenListSelectionChngd != value)
                {
                    _VMScreenListSelectionChngd = value;
                    NotifyPropertyChange(BowConstants.BOWDef.VNPropertyNameConstants.PROP_VMSCREENLISTSELECTIONCHNGD);
                }
                else if (value == null) _VMScreenListSelectionChngd = value;
            }
        }

        /// <summary>
        /// Supplies the UserId that is sent in both the load request (PreProcess) and the save
        /// request (SaveData).
        /// </summary>
        public Utilities.UtilitiesHelper.UtilityLoginDetails ULD = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance;
        /// <summary>
        /// Holds the load response from PreProcess. After SaveData it holds the save response
        /// instead, so GetScreenFieldDetail then searches that response.
        /// </summary>
        public RecordSplitter.RecordHelper mobjRecordHelper = null;
        /// <summary>
        /// A value of -1 makes PreProcess do nothing. ReadScreenNames also looks this id up in the
        /// screen file.
        /// </summary>
        public int mintScreenId = 0;

        /// <summary>
        /// Maps a screen id string to a screen name, as read from the screen file by
        /// ReadScreenNames. Hashtable.Add throws on a repeated id.
        /// </summary>
        public Hashtable objhScreenHash;

        public void OnSave()
        {
            string lstrServerResponse = null;
            // Eight screen ids are excluded from saving: EditSimBookMessage, 9000, Confirm, the
            // two PROFILE_USERSCREEN ids, LoadScript, LOADINCONNEXIONCALL and CHRIS_ETRP. For
            // these, no request is sent.
            if (mintScreenId == (int)ScreenIds.EditSimBookMessage || mintScreenId == ColConnexion || mintScreenId == (int)ScreenIds.Confirm || mintScreenId == (int)ScreenIds.PROFILE_USERSCREENOPTION || mintScreenId == (int)ScreenIds.PROFILE_USERSCREEN || mintScreenId == (int)ScreenIds.LoadScript || mintScreenId == (int)ScreenIds.LOADINCONNEXIONCALL || mintScreenId == (int)ScreenIds.CHRIS_ETRP)
            {
                lstrServerResponse = null;
            }
            else
            {
                lstrServerResponse = SaveData();
                // The string returned by SaveData is parsed again as a record set, and its field
                // (0, 1) is taken.
                RecordHelper lobjhelper = new RecordHelper(lstrServerResponse);
                lstrServerResponse = lobjhelper.getField(0, 1);
            }
            if (lstrServerResponse == null || lstrServerResponse.Trim().Length == 0)
                lstrServerResponse = BowConstants.BOWDef.ORWStringConstant.SAVED_SUCCESSFULLY;
        }

        /// <summary>
        /// Request parameter names per field position, with 16 slots. PreProcess fills slots 0 to
        /// 14. A null slot makes SaveData use the bare row number as the parameter name.
        /// </summary>
        string[] arrayUserScreenFieldFieldName = new string[16];
        /// <summary>
        /// Parameter names for the load request, filled in slots 0 to 3 by PreProcess. The load
        /// call passes this array as the names argument.
        /// </summary>
        string[] arrayUserScreenFieldFieldValue = new string[5];
        /// <summary>
        /// Parameter values for the load request, in the same slot order: user id, allocation type,
        /// screen id, and a flag.
        /// </summary>
        string[] arrayUserScreenFieldParameters = new string[5];

        /// <summary>
        /// Flattens one row per column into two parallel arrays, names and values, with k slots per
        /// row, and posts them. Rows come first from the checked items in objColumnList, then from
        /// previously shown fields that are no longer in that list. The parameter name for slot j
        /// of row r is the field name plus r, for example the field-5 name plus "2" for row 2.
        /// </summary>
        public string SaveData()
        {
            int count = 0;
            string[] arrParameters = new string[5];
            string[] arrValues = new string[5];
            string[] arrScreenField;
            int i;
            int j;
            int k;
            string lstrServerResponse = IGRCommonStrings.NULL;
            int index = 0;
            ArrayList arrLstIDsForNO = new ArrayList();
            Hashtable htScreens = new Hashtable();
            IEnumerator enumKeys;
            // Collects the fields that are currently shown: records that are allowed or default
            // and have a non-zero Width, mapped from ScreenFieldID to REMOVABLE. Only the first
            // record for a given ScreenFieldID is kept. The loop stops before the last record.
            for (int itr = 0; itr < mobjRecordHelper.getRecords().Length - 1; itr++)
            {
                if (mobjRecordHelper.getField(itr, (int)ScreenColumnFields.Is_Allowed) == IGRCommonStrings.ACTIVE || mobjRecordHelper.getField(itr, (int)ScreenColumnFields.IsDefault) == IGRCommonStrings.DB_OPERATION_SELECT)
                {
                    if (int.Parse(mobjRecordHelper.getField(itr, (int)ScreenColumnFields.Width)) != 0)
                    {
                        if (!htScreens.ContainsKey(mobjRecordHelper.getField(itr, (int)ScreenColumnFields.ScreenFieldID)))
                            htScreens.Add(mobjRecordHelper.getField(itr, (int)ScreenColumnFields.ScreenFieldID), mobjRecordHelper.getField(itr, (int)ScreenColumnFields.REMOVABLE));
                    }
                }
            }
            // k is the number of slots per row, and every row starts at offset rowIndex * k.
            k = UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS;

            /*Columns to be shown*/
            foreach (ColumnProfileNewModel chkMarketData in objColumnList)
            {
                // AdditionalCheckForIsRemovable always returns true, so this test selects only the
                // checked items.
                if (chkMarketData.IsAllow0 || !AdditionalCheckForIsRemovable(chkMarketData.List0))
                {
                    arrLstIDsForNO.Add(chkMarketData.Id0);
                    count++;
                }
            }
            // Each array gets room for one k-slot row per hashed field and per checked item, plus
            // 2 more. For example, 3 hashed fields and 2 checked items give 5 * k + 2 slots.
            Array.Resize(ref arrParameters, ((htScreens.Count + arrLstIDsForNO.Count) * k) + 2);
            Array.Resize(ref arrValues, ((htScreens.Count + arrLstIDsForNO.Count) * k) + 2);

            int i1 = 0;
            i = 0;
            // i counts every list item, while i1 counts only the rows written. List item i came
            // from record i + 1 in PreProcess, so values are copied from that record before
            // individual fields are overwritten.
            foreach (ColumnProfileNewModel chkMarketData in objColumnList)
            {
                if (chkMarketData.IsAllow0 || !AdditionalCheckForIsRemovable(chkMarketData.List0))
                {
                    for (j = 0; j <= k; j++)
                    {
                        if (arrayUserScreenFieldFieldName[j] == null)
                            arrParameters[i1 * k + j] = i1.ToString();
                        else
                            arrParameters[i1 * k + j] = arrayUserScreenFieldFieldName[j] + i1.ToString();

                        if (mobjRecordHelper.getField(i + 1, j) != null)
                            arrValues[(i1 * k) + j] = mobjRecordHelper.getField(i + 1, j);
                    }
                    // These overrides stamp the current user, the thick-client mode and this
                    // screen onto the row, along with the item's width and id. Position is the
                    // item's index in the full list, not its index among the checked items, so
                    // unchecked items leave gaps in the positions.
                    arrValues[i1 * k + (int)ScreenColumnFields.UserId] = ULD.UserId.ToString();
                    arrValues[i1 * k + (int)ScreenColumnFields.ModeId] = BowConstants.BOWDef.ScreenConstants.MODE_THICK_CLIENT.ToString();
                    arrValues[i1 * k + (int)ScreenColumnFields.ScreenID] = mintScreenId.ToString();
                    arrValues[i1 * k + (int)ScreenColumnFields.Position] = i.ToString();
                    arrValues[(i1 * k) + (int)ScreenColumnFields.Width] = chkMarketData.Width0.ToString(); ;
                    arrValues[(i1 * k) + (int)ScreenColumnFields.ScreenFieldID] = chkMarketData.Id0.ToString();
                    i1++;
                }
                i++;
            }
            // Fields that were shown before but are not checked now get their own rows. Their keys
            // come from the same records that GetScreenFieldDetail searches, so the lookup finds
            // them.
            enumKeys = htScreens.Keys.GetEnumerator();
            while (enumKeys.MoveNext())
            {
                if (!(arrLstIDsForNO.Contains(enumKeys.Current)))
                {
                    arrScreenField = GetScreenFieldDetail((enumKeys.Current.ToString()));

                    for (j = 0; j <= k; j++)
                    {
                        if (arrayUserScreenFieldFieldName[j] != null)
                            arrParameters[i1 * k + j] = arrayUserScreenFieldFieldName[j] + i1.ToString();
                        else
                            arrParameters[i1 * k + j] = i1.ToString();

                        if (arrScreenField != null)
                        {
                            // Values for such a row are set to the NULL constant when the stored
                            // record is default-active (the removable check always passes) or when
                            // no record exists.
                            if (arrScreenField[(int)ScreenColumnFields.IsDefault] == IGRCommonStrings.ACTIVE && AdditionalCheckForIsRemovable(arrScreenField[(int)ScreenColumnFields.List]))
                                arrValues[(i1 * k) + j] = IGRCommonStrings.NULL;
                        }
                        else
                            arrValues[(i1 * k) + j] = IGRCommonStrings.NULL;
                    }
                    // A record whose IsDefault is DB_OPERATION_SELECT has ENTRY_TYPE_APPLICABLE
                    // written into its Width slot.
                    if (arrScreenField[(int)ScreenColumnFields.IsDefault] == IGRCommonStrings.DB_OPERATION_SELECT)
                        arrValues[(i1 * k) + (int)ScreenColumnFields.Width] = IGRCommonStrings.ENTRY_TYPE_APPLICABLE;

                    index = 0;
                    // Slot 0 keeps the stored record Id, and the row's last slot (k - 1) receives
                    // the REMOVABLE value saved in htScreens.
                    arrValues[i1 * k + index] = arrScreenField[index];
                    arrValues[(i1 * k + k) - 1] = htScreens[enumKeys.Current].ToString();
                    i1++;
                }
            }


            // The count of rows built, i1, is sent under the PARAMROWCOUNT name in the
            // third-from-last slot of both arrays.
            arrParameters[arrParameters.Length - 3] = BowConstants.BOWDef.ScreenConstants.PARAMROWCOUNT;
            arrValues[arrParameters.Length - 3] = i1.ToString();
            lstrServerResponse = launchpad.GetDataFromServer(BowConstants.BOWDef.ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, arrParameters, arrValues, false, null, false, IGRCommonStrings.NULL);

            try
            {
                // The save response replaces the records loaded by PreProcess. A parse failure is
                // returned as RESPONSE_RECEIVED followed by the exception message rather than
                // thrown.
                mobjRecordHelper = new RecordHelper(lstrServerResponse);
                lstrServerResponse = mobjRecordHelper.getField(0, 1);

            }
            catch (Exception Ex)
            {
                lstrServerResponse = IGRCommonStrings.RESPONSE_RECEIVED + Ex.Message;
            }
            return lstrServerResponse;
        }

        /// <summary>
        /// Linear search that returns the first record whose ScreenFieldID matches the given id. It
        /// returns null when nothing is loaded or nothing matches, and it does not check the last
        /// record.
        /// </summary>
        public string[] GetScreenFieldDetail(string pstrScreenFieldId)
        {
            int i = 0;
            if (mobjRecordHelper != null)
            {
                for (i = 0; i < mobjRecordHelper.getRecords().Length - 1; i++)
                {
                    if (mobjRecordHelper.getField(i, (int)ScreenColumnFields.ScreenFieldID) == pstrScreenFieldId)
                    {
                        return (mobjRecordHelper.getRecord(i));

                    }
                }
            }
            return null;
        }

        /// <summary>
        /// Returns true for every column name. The tests in SaveData that call it therefore depend
        /// only on their other operands.
        /// </summary>
        public bool AdditionalCheckForIsRemovable(string ColName)
        {
            return true;
        }

        private RelayCommand _VMCancel;

        public RelayCommand VMCancel
        {
            get
            {
                // The command is created on first access and then cached, so bindings always get
                // the same instance.
                return _VMCancel ?? (_VMCancel = new RelayCommand(x => OnCancel()));
            }
        }
        public void OnCancel()
        {

        }

        private RelayCommand _VMSetDeafult;

        public RelayCommand VMSetDeafult
        {
            get
            {
                // Created on first access and cached, in the same way as VMCancel.
                return _VMSetDeafult ?? (_VMSetDeafult = new RelayCommand(x => OnSetDeafult()));
            }
        }
        public void OnSetDeafult()
        {

        }

        /// <summary>
        /// Rebuilds the screen list and hash from the file, then always calls PreProcess, even when
        /// reading failed.
        /// </summary>
        public void ReadScreenNames()
        {
            StreamReader srScreen = null;
            string lstrLine = IGRCommonStrings.NULL;
            char[] dchar = { ',' };


            try
            {

                // objScreenList is static, so the first instance creates it and later calls clear
                // the list for every instance.
                if (objScreenList == null)
                {
                    objScreenList = new ObservableCollection<string>();
                }
                else
                {
                    objScreenList.Clear();
                }
                objhScreenHash.Clear();

                srScreen = new StreamReader(System.Windows.Forms.Application.StartupPath + IGRCommonStrings.COLUMN_PROFILE_SINGLE_SELECTION_SCREENS_FILE);
                lstrLine = srScreen.ReadLine();

                while ((lstrLine != null))
                {
                    // Each line is read as "id,name": the first part becomes the hash key and the
                    // second part is shown in the list. Extra commas are ignored.
                    string[] arrstr = lstrLine.Split(dchar);
                    objhScreenHash.Add(arrstr[0], arrstr[1]);
                    objScreenList.Add(arrstr[1]);
                    lstrLine = srScreen.ReadLine();
                    if (lstrLine == null) break;
                }
                // If mintScreenId appears in the file, its name becomes the initial selection.
                string lstrValue = mintScreenId.ToString();

                if (objhScreenHash.ContainsKey(lstrValue))
                {
                    VMScreenListSelectionChngd = (string)objhScreenHash[lstrValue];
                }

            }
            catch (Exception Exp)
            {
            }
            finally
            {
                if (srScreen != null)
                {
                    // The reader is closed in finally, so the file is released on both success and
                    // failure.
                    srScreen.Close();
                    srScreen = null;

                }



            }
            PreProcess();

        }

        /// <summary>
        /// Loads this user's column records for mintScreenId and, except for screens 86 and 9000,
        /// appends one list item per record. pblnGetAll switches the last request value from
        /// DB_OPERATION_SELECT to ACTIVE.
        /// </summary>
        private void PreProcess(bool pblnGetAll = false)
        {
            if (mintScreenId != -1)
            {
                // Slots 0 to 14 follow ScreenColumnFields order up to LastUpdatedAt and then
                // continue with Field1 to Field4 and RowState. SaveData turns these into the
                // parameter names for each row.
                arrayUserScreenFieldFieldName[0] = UserScreenFieldBean.f_Id;
                arrayUserScreenFieldFieldName[1] = UserScreenFieldBean.f_UsId;
                arrayUserScreenFieldFieldName[2] = UserScreenFieldBean.f_ModeId;
                arrayUserScreenFieldFieldName[3] = UserScreenFieldBean.f_ScrId;
                arrayUserScreenFieldFieldName[4] = UserScreenFieldBean.f_SfId;
                arrayUserScreenFieldFieldName[5] = UserScreenFieldBean.f_Position;
                arrayUserScreenFieldFieldName[6] = UserScreenFieldBean.f_CreatedBy;
                arrayUserScreenFieldFieldName[7] = UserScreenFieldBean.f_CreatedAt;
                arrayUserScreenFieldFieldName[8] = UserScreenFieldBean.f_LastUpdatedBy;
                arrayUserScreenFieldFieldName[9] = UserScreenFieldBean.f_LastUpdatedAt;
                arrayUserScreenFieldFieldName[10] = UserScreenFieldBean.f_Field1;
                arrayUserScreenFieldFieldName[11] = UserScreenFieldBean.f_Field2;
                arrayUserScreenFieldFieldName[12] = UserScreenFieldBean.f_Field3;
                arrayUserScreenFieldFieldName[13] = UserScreenFieldBean.f_Field4;
                arrayUserScreenFieldFieldName[14] = UserScreenFieldBean.f_RowState;

                arrayUserScreenFieldFieldValue[0] = BowConstants.BOWDef.ScreenConstants.USERSCREENFIELDFIELDNAME;
                arrayUserScreenFieldFieldValue[1] = BowConstants.BOWDef.ScreenConstants.USERSCREENFIELDFIELDPARAMETERS;
                arrayUserScreenFieldFieldValue[2] = BowConstants.BOWDef.ScreenConstants.USERSCREENFIELDFIELDSORT;
                arrayUserScreenFieldFieldValue[3] = BowConstants.BOWDef.ScreenConstants.USERSCREENFIELDFIELDORDER;

                arrayUserScreenFieldParameters[0] = ULD.UserId.ToString();
                arrayUserScreenFieldParameters[1] = IGRCommonStrings.ALLC_TYPE;
                arrayUserScreenFieldParameters[2] = mintScreenId.ToString();

                if (pblnGetAll)
                    arrayUserScreenFieldParameters[3] = IGRCommonStrings.ACTIVE;
                else
                    arrayUserScreenFieldParameters[3] = IGRCommonStrings.DB_OPERATION_SELECT;

                // A fresh Launchpad is stored in the field here, and SaveData later sends through
                // this same instance.
                launchpad = new Launchpad();
                string LaunchpadResponse = launchpad.GetDataFromServer(URL_PRE_EDIT_USER_SCREEN_FIELD, arrayUserScreenFieldFieldValue, arrayUserScreenFieldParameters, false, null, false, IGRCommonStrings.NULL);
                mobjRecordHelper = new RecordHelper(LaunchpadResponse);

                int i;
                // Record 0 carries the record count in field 2, and the data records are 1 to
                // count. Convert.ToInt16 throws for counts above 32767 or for text that is not a
                // number.
                int lintNoOfRecords = System.Convert.ToInt16(mobjRecordHelper.getField(0, 2));
                if (mintScreenId != ColumnsProfile && mintScreenId != ColConnexion)
                {
                    for (i = 1; i <= lintNoOfRecords; i++)
                    {
                        ColumnProfileNewModel objColProfNewData = new ColumnProfileNewModel();
                        objColProfNewData.List0 = mobjRecordHelper.getField(i, (int)ScreenColumnFields.List); ;
                        objColProfNewData.Id0 = mobjRecordHelper.getField(i, (int)ScreenColumnFields.ScreenFieldID);
                        objColProfNewData.Width0 = int.Parse(mobjRecordHelper.getField(i, (int)ScreenColumnFields.Width));


                        // A column starts out checked only when it is allowed or default and its
                        // Width is greater than 0. For example, an allowed column with width 0
                        // starts out unchecked.
                        if (mobjRecordHelper.getField(i, (int)ScreenColumnFields.Is_Allowed) == IGRCommonStrings.ACTIVE || mobjRecordHelper.getField(i, (int)ScreenColumnFields.IsDefault) == IGRCommonStrings.DB_OPERATION_SELECT)
                        {

                            if (int.Parse(mobjRecordHelper.getField(i, (int)ScreenColumnFields.Width)) > 0)
                                objColProfNewData.IsAllow0 = true;
                            else
                                objColProfNewData.IsAllow0 = false;

                        }
                        else
                        {
                            objColProfNewData.IsAllow0 = false;
                        }

                        // Items are appended to whatever objColumnList already holds, because
                        // nothing here clears it.
                        if (objColumnList == null)
                            objColumnList = new ObservableCollection<ColumnProfileNewModel>();

                        if (objColumnList != null)
                        {
                            objColumnList.Add(objColProfNewData);
                        }

                    }
                }
   
            }
        }
    }
}

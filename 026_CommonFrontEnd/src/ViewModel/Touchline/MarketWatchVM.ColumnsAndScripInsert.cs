/*
 * Drives two parts of the market watch grid: which columns show, in what order and at what width,
 * read from SQLite profile tables, and the adding of scrip rows to the touchline collection.
 * LoadColumns picks a profile name. SelectDataReader turns that name into a reader through
 * CheckForDefaultProfile and ColumnNameSelection, then walks the rows to show, order and size the
 * matching grid columns. The static data-access layers and the shared oSQLiteDataReader field
 * carry the open connection and reader between these methods, and SelectDataReader's finally block
 * closes them. A scrip arrives either as a bare code from the insert window's event, filled in
 * from CommonFunctions lookups, or as a server message parsed field by field. Both paths cap
 * segment-7 rows at 100, rescale derivative strike prices, add the row through
 * updateMarketWatchList and register the code for touchline broadcasts.
 */
#region NameSpaces

using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Processor;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.UserControls;
using RecordSplitter;
using System;
using System.ComponentModel;
using System.Data;
using Finisar.SQLite;
using System.Linq;
using System.Windows;
using CommonFrontEnd.ViewModel.Order;
using SocketConnection;
using System.Windows.Controls;
using System.Collections.Generic;
using System.Windows.Media;
using CommonFrontEnd.Processor.BOW;
using System.Windows.Automation;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel;

#endregion NameSpaces

namespace CommonFrontEnd.ViewModel.Touchline
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using WindowsService = MarketWatch.Shared.SessionData;
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        #region Methods

        /// <summary>
        /// Resolves which column profile the grid should use and hands it to SelectDataReader.
        /// selectChange marks a profile-change request: when it is true, the SelectedProfilename
        /// field decides the profile, not the name found in the database or passed in.
        /// </summary>
        private static void LoadColumns(string SelectedProfileNM, bool selectChange)
        {
            string selectedProfileType = ConstantStrings.ProfileDefault;
            // selectedProfileType is assigned ProfileDefault just above, so this block runs on
            // every call.
            if (selectedProfileType == ConstantStrings.ProfileDefault)  // default profile selected
            {
                // to  check database null of profile name
                string ProfileName = ConstantStrings.ProfileDefault;

                //   To select data reader according to default and custom profile
                string selectVisibleProfile;
                string profileCondition = SelectedProfileNM + MarketWatchConstants.and;
                if (SelectedProfileNM != ConstantStrings.ProfileDefault)
                {
                    try
                    {
                        oDataAccessLayer2.OpenConnection((int)ClassConstants.CON_SQLITE_CLIENT_CONNECTION);
                        // The query text is built by concatenation: the selectVisbleProfile
                        // fragment, then the selected name followed by MarketWatchConstants.and,
                        // then a closing duotationMark.
                        selectVisibleProfile = MarketWatchConstants.selectVisbleProfile + profileCondition + MarketWatchConstants.duotationMark;
                        oSQLiteDataReader = oDataAccessLayer2.ExecuteDataReader((int)ClassConstants.CON_SQLITE_CLIENT_CONNECTION, selectVisibleProfile, CommandType.Text, null);
                        // ProfileName is reset to profileNull before reading, so an empty result
                        // keeps profileNull. With several rows, the last row's profilename wins. A
                        // database null turns into null through ?. and sends the call down the
                        // default branch below.
                        ProfileName = ConstantStrings.profileNull;
                        while (oSQLiteDataReader.Read())
                        {
                            ProfileName = oSQLiteDataReader[MarketWatchConstants.profilename]?.ToString().Trim();
                        }
                    }
                    catch (Exception Ex)
                    {
                        ExceptionUtility.LogError(Ex, -1, ConstantStrings.Null);
                    }
                    finally
                    {
                        // Closing the client connection also ends the reader. ClearAllPools
                        // empties every SQLite connection pool, not only the client one.
                        oDataAccessLayer2.CloseConnection((int)ClassConstants.CON_SQLITE_CLIENT_CONNECTION);
                        SQLiteConnection.ClearAllPools();
                }
                }

                // Example: SelectedProfileNM equal to ProfileDefault with selectChange false skips
                // the lookup and loads the profileNull columns. A non-default name whose lookup
                // returned a null profilename lands here too.
                if ((ProfileName == null || SelectedProfileNM == ConstantStrings.ProfileDefault) && !selectChange)   // default profile
                {
                    ProfileName = ConstantStrings.profileNull;
                    ColumnProfileName = ProfileName;
                    SelectDataReader(ProfileName);
                }
                else // Custom profile selected
                {
                    if (!selectChange)
                    {
                    SelectDataReader(ProfileName);
                }
                    else
                    {
                        // On a profile change the SelectedProfilename field, not the
                        // SelectedProfileNM argument, chooses the columns.
                        SelectDataReader(SelectedProfilename);
                    }

                }
            }
        }

        /// <summary>
        /// Applies a profile to the grid. Every column is hidden first; then each row of the
        /// profile's column list makes its matching column visible at the next display position,
        /// with the stored width. For profileNull it first asks CheckForDefaultProfile whether a
        /// client-side default is flagged, and if so uses profileDefault instead. ColumnProfileName
        /// is set to the profile actually applied.
        /// </summary>
        private static void SelectDataReader(string ProfileName)
        {
            try
            {
                // objVM may be null. Then DataGrdMarketWatch is null, the first foreach throws,
                // and the empty catch below ends the method with the grid unchanged, while the
                // finally block still closes the connections.
                DataGrid DataGrdMarketWatch = objVM?.MWdatagrid;
	            // As per column name with changed width set
                // as per profile name selection correct data reader fro database
                // apply columns name visiblity one by one
                if (ProfileName == ConstantStrings.profileNull)
                {
                    // CheckForDefaultProfile opens and closes the client connection itself and
                    // overwrites oSQLiteDataReader. It therefore runs before ColumnNameSelection
                    // opens the reader that the loop below depends on.
                    bool result = CheckForDefaultProfile(ProfileName);

                    // default profile flag true column in  data base 
                    if (result)
                    {
                        ProfileName = ConstantStrings.profileDefault;
                        ColumnProfileName = ProfileName;
                        // profileDefault reads column rows from the client database; profileNull
                        // reads them from the master database (see ColumnNameSelection).
                        obSQLiteDataReader = ColumnNameSelection(ProfileName); // default profile column array 
                    }
                    else  // default flag false system profile column name
                    {
                        ProfileName = ConstantStrings.profileNull;
                        ColumnProfileName = ProfileName;
                        obSQLiteDataReader = ColumnNameSelection(ProfileName);  // system profile column name array
                    }
                }
                else
                {
                    obSQLiteDataReader = ColumnNameSelection(ProfileName);
                    ColumnProfileName = ProfileName;
                }
                //adding default visibility hidden 
                {
                // Hiding every column first means only the columns named by profile rows end up
                // shown.
                foreach (DataGridColumn column in DataGrdMarketWatch.Columns)
                {
                    column.Visibility = Visibility.Hidden;
                }

                    // index is the next DisplayIndex. It advances only when a row matches a
                    // column, so visible columns are packed from 0 in the order the rows are read,
                    // and rows naming no column leave no gap.
                    int index = 0;

                while (obSQLiteDataReader.Read())
                {
                    {
                        string coulmnear = string.Empty;
                        // 30 is the width used when the row's width value is null or empty.
                        int Dis_Width = 30;

                        if (ProfileName == ConstantStrings.profileNull)
                        {
                            // The name column differs by source: scriptnamet for profileNull rows,
                            // ScriptColumnName for the others.
                            coulmnear = obSQLiteDataReader[MarketWatchConstants.scriptnamet]?.ToString().Trim();
                            // Width is read from oSQLiteDataReader and the name from
                            // obSQLiteDataReader. ColumnNameSelection stores its reader in
                            // oSQLiteDataReader and also returns it, so both fields hold the same
                            // reader here. A non-numeric width makes Convert.ToInt32 throw; the
                            // outer empty catch swallows it, and the remaining rows are not
                            // applied.
                            string Width = oSQLiteDataReader[MarketWatchConstants.col_width]?.ToString().Trim();
                            if (!string.IsNullOrEmpty(Width))
                                Dis_Width = Convert.ToInt32(Width);
                        }
                        else
                        {
                            coulmnear = obSQLiteDataReader[MarketWatchConstants.ScriptColumnName]?.ToString().Trim();
                            string Width = oSQLiteDataReader[MarketWatchConstants.col_width]?.ToString().Trim();
                            if (!string.IsNullOrEmpty(Width))
                                Dis_Width = Convert.ToInt32(Width);
                        }

                            var aftersplit = string.Empty;
                        try
                        {
                            // The column key is the text inside the first parentheses, so "Open
                            // Price (OPEN)" gives "OPEN". With no '(' the [1] index throws and the
                            // whole trimmed name is used. With '(' but no ')' everything after '('
                            // is used.
                            aftersplit = coulmnear.Split('(')[1].Split(')')[0];
                        }

                        catch (Exception Exa)
                        {
                            aftersplit = coulmnear;
                        }
                        DataGridColumn Datagridcol = null;
                        try
                        {
                            // Columns are matched on the Name of their TextBlock header, not on
                            // the header text, and the first match wins.
                            Datagridcol = DataGrdMarketWatch.Columns.Where(c => (c.Header as TextBlock)?.Name == aftersplit).FirstOrDefault();
                        }

                        catch (Exception ex)
                        {
                            // An exception from the lookup skips this row without advancing index.
                            continue; 
                        }
                        if (Datagridcol != null)
                        {
                            Datagridcol.Visibility = Visibility.Visible;
                            Datagridcol.DisplayIndex = index;
                            // The double converts implicitly to a fixed-size DataGridLength, so
                            // any star or auto sizing on the column is replaced.
                            Datagridcol.Width = Convert.ToDouble(Dis_Width);

                            // Increasing Counter
                            index++;
                        }



                    }
                }
                실슻 = false;

            }
            }
            catch (Exception ex)
            {
            }
            finally
            {
                // The reader from ColumnNameSelection stays open through the loop above. These
                // calls end it whichever database it came from, and they also run after an
                // exception has been swallowed.
                oDataAccessLayer1.CloseConnection((int)ClassConstants.CON_SQLITE_MASTER_CONNECTION);
                oDataAccessLayer2.CloseConnection((int)ClassConstants.CON_SQLITE_CLIENT_CONNECTION);
                SQLiteConnection.ClearAllPools();
            }
        }

        // to display column with user define width 
        private static SQLiteDataReader ColumnNameSelection(string ProfileName)
        {
            // Opens the connection that fits the profile and returns an open reader over that
            // profile's column rows; the caller reads it and must close the connection. An empty
            // name or profileNull uses the master database. profileDefault runs the client query
            // on its own. Any other name appends the session's MemberId and TraderId and the
            // profile name to the same client query.
            try
            {
                //reading database as per profile name profile selection and result store in data reader
                string scriptColumnSelect = string.Empty;

                if (ProfileName == string.Empty || ProfileName == ConstantStrings.profileNull)  // default profile
                {
                    oDataAccessLayer1.OpenConnection((int)ClassConstants.CON_SQLITE_MASTER_CONNECTION);
                    scriptColumnSelect = MarketWatchConstants.scriptselect1;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader((int)ClassConstants.CON_SQLITE_MASTER_CONNECTION, scriptColumnSelect, CommandType.Text, null);
                }
                else if (ProfileName == ConstantStrings.profileDefault)  // default profile 
                {
                    oDataAccessLayer2.OpenConnection((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION));
                    scriptColumnSelect = MarketWatchConstants.scriptcolumnselect1;
                    oSQLiteDataReader = oDataAccessLayer2.ExecuteDataReader((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION), scriptColumnSelect, CommandType.Text, null);
                }
                else  // custom profile
                {
                    oDataAccessLayer2.OpenConnection((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION));
                    // Example: member 12, trader 7 and profile "Intraday" give scriptcolumnselect1
                    // + "12" + username + "7" + profilename + "Intraday" + duotationMark.
                    scriptColumnSelect = MarketWatchConstants.scriptcolumnselect1 + WindowsService.GETInstance.MemberId.ToString() + MarketWatchConstants.username + WindowsService.GETInstance.TraderId.ToString() + MarketWatchConstants.profilename + ProfileName + MarketWatchConstants.duotationMark;
                    oSQLiteDataReader = oDataAccessLayer2.ExecuteDataReader((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION), scriptColumnSelect, CommandType.Text, null);
                }

                return oSQLiteDataReader;
            }
            catch (Exception Ex)
            {
                // After logging, the method returns whatever oSQLiteDataReader already held, which
                // can be a reader from an earlier query or null.
                ExceptionUtility.LogError(Ex, -1, ConstantStrings.Null);
            }

            return oSQLiteDataReader;
        }

        /// <summary>
        /// Reports whether any row of the unfiltered client column query has defaultflag set. The
        /// method runs Connect and OpenConnection itself, and its finally block closes the
        /// connection, so no open reader is left for the caller. Any failure is logged and read as
        /// false.
        /// </summary>
        public static bool CheckForDefaultProfile(string ProfileNm)
        {
                try
                {
                string scriptColumnSelect = string.Empty;
                bool result;
                List<bool> DefaultflagList = new List<bool>();

                // The client data-access layer is created here if no earlier call has set it.
                if (oDataAccessLayer2 == null) oDataAccessLayer2 = new DataAccessLayer();

                oDataAccessLayer2.Connect((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION));
                oDataAccessLayer2.OpenConnection((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION));

                scriptColumnSelect = MarketWatchConstants.scriptcolumnselect1;
                oSQLiteDataReader = oDataAccessLayer2.ExecuteDataReader((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION), scriptColumnSelect, CommandType.Text, null);

                while (oSQLiteDataReader.Read())
                {
                    // as bool? yields null when the stored value is DBNull or any type other than
                    // bool, and that row then counts as false.
                    result = (oSQLiteDataReader[MarketWatchConstants.defaultflag] as bool?) ?? default(bool);
                    DefaultflagList.Add(result);
                }
                // Example: flags false, true, false give true. No rows leave the list empty and
                // give false.
                if (DefaultflagList.Any(ab => ab == true))
                    return true;

                return false;

                }


                catch (Exception Ex)
                {
                    ExceptionUtility.LogError(Ex, -1, ConstantStrings.Null);
                    return false;
                }
                finally
                {
                    oDataAccessLayer2.CloseConnection((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION));
                    SQLiteConnection.ClearAllPools();
                }
            }

        /// <summary>
        /// Appends the scriptnamet value of every row matching the given visible column name to the
        /// shared scripColumnNames list. The list is not cleared first, so repeated calls add the
        /// same names again. Exceptions are dropped silently, keeping any names added before the
        /// failure.
        /// </summary>
        private static void ScriptColumn(string ScriptColumnNameVisible)
        {
            try
            {
                oDataAccessLayer2.Connect((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION));
                oDataAccessLayer2.OpenConnection((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION));

                string scriptColumnSelect = MarketWatchConstants.scriptcolumnselect2 + ScriptColumnNameVisible + MarketWatchConstants.duotationMark;

                oSQLiteDataReader = oDataAccessLayer2.ExecuteDataReader((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION), scriptColumnSelect, CommandType.Text, null);

                while (oSQLiteDataReader.Read())
                {
                    string scriptcolumnnames_tx = oSQLiteDataReader[MarketWatchConstants.scriptnamet]?.ToString().Trim();
                    scripColumnNames.Add(scriptcolumnnames_tx);
                }
            }
            catch (Exception Ex)
            {
            }
            finally
            {
                oDataAccessLayer2.CloseConnection((int)(ClassConstants.CON_SQLITE_CLIENT_CONNECTION));
                SQLiteConnection.ClearAllPools();
            }
        }

        #endregion Methods

        #region Event

        /// <summary>
        /// Prepares the fixed 780 by 78 borderless insert window with a new ScripInsertUC but does
        /// not show it. It also wires the scrip-add event to AddingNewScripHomepage. The handler is
        /// added with += on every call, so each further call makes a single add event run
        /// AddingNewScripHomepage once more.
        /// </summary>
        public void PopulateScripInsertControl() // Touchline Window Script insert rename
        {
            scripInsertWindow.Title = "Script Insert";
            scripInsertWindow.Content = new ScripInsertUC();
            scripInsertWindow.Height = 78;
            scripInsertWindow.Width = 780;
            scripInsertWindow.ResizeMode = ResizeMode.NoResize;
            scripInsertWindow.WindowStyle = WindowStyle.None;
            scripInsertWindow.AllowsTransparency = false;
            scripInsertWindow.BorderThickness = new Thickness(1);
            scripInsertWindow.BorderBrush = Brushes.Black;
            scripInsertWindow.WindowStartupLocation = WindowStartupLocation.CenterScreen;
            scripInsertWindow.ShowInTaskbar = false;
            ScripInsertUC_VM.OnScripAddTouchLine += new Action<long>(AddingNewScripHomepage);
        }

        /// <summary>
        /// When the insert window is cancelled, BestFiveVM.UpdateValues is put back on
        /// OnScripIDOrCodeChange. It is attached only when no handler is present, so repeated
        /// cancels do not stack it.
        /// </summary>
        private static void ScripInsertCancelEvent(object sender, System.ComponentModel.CancelEventArgs e)
        {
            if (ScripInsertUC_VM.OnScripIDOrCodeChange == null)
            {
                ScripInsertUC_VM.OnScripIDOrCodeChange += new Action<long>(BestFiveVM.UpdateValues);
            }
        }

        /// <summary>
        /// Handles a scrip code raised by the insert window. Zero adds a blank row. Any other code
        /// passes a limit check, becomes a row built from CommonFunctions lookups, and is
        /// subscribed for touchline broadcasts. Failures, including a code above int.MaxValue in
        /// Convert.ToInt32, are logged and reported in a message box.
        /// </summary>
        private void AddingNewScripHomepage(long ScripCodeOnScriptID)
        {
            try
            {
                // count ends as the number of segment-7 rows already listed, plus one if the new
                // code is in segment 7. Example: 100 listed segment-7 rows and a segment-7 code
                // give 101, and the insert is refused. The same 100 rows with a segment-1 code
                // give 100, and the insert goes ahead.
                int count = 0;
                //added count variable to restrict upto 100 script
                if (ScripCodeOnScriptID == 0) // on add new script button click;
                {
                    MarketWatchModel model = new MarketWatchModel();
                    // Index is set to the current row count; with 5 rows it is 5.
                    model.Index = ObjTouchlineDataCollection.Count;
                    this.updateMarketWatchList(model, ConstantStrings.DefaultString);
                    if (scripInsertWindow != null && scripInsertWindow.IsActive)
                    {
                        scripInsertWindow.Hide();
                        ScripInsertUC_VM.TouchLineInsert = false;
                    }

                    // The title is titletouchline, then "-(", the current tab, "-", scripcount,
                    // the row count and rightbrace, so it counts the blank row just added.
                    TitleTouchLine = MarketWatchConstants.titletouchline + "-" + "(" + CurrentTabSlected + "-" + MarketWatchConstants.scripcount + ObjTouchlineDataCollection.Count.ToString() + MarketWatchConstants.rightbrace;

                    return;
                }
                else
                {
                    if (ObjTouchlineDataCollection.Count > 0)
                    {
                        for (int a = 0; a < ObjTouchlineDataCollection.Count; a++)
                        {
                            long b = ObjTouchlineDataCollection[a].Scriptcode0;
                            int Segid = CommonFunctions.GetSegmentFromScripCode(b);
                            if (Segid == 7)
                            {
                                count++;
                            }
                        }
                    }
                }

                int SegIdScript = CommonFunctions.GetSegmentFromScripCode(ScripCodeOnScriptID);
                if (SegIdScript == 7)
                {
                    count++;
                }

                if (count > 100)
                {
                    System.Windows.MessageBox.Show(ConstantStrings.Restrictscript, ConstantStrings.ProMsgBoxCap, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }

                int ScripCode = Convert.ToInt32(ScripCodeOnScriptID);
                insertedScripRow = null;
                MarketWatchModel model1 = new MarketWatchModel();
                model1.Scriptcode0 = Convert.ToInt32(ScripCode);
                // Scrip id, asset, strike price and expiry are looked up by code, together with
                // the segment derived from that code.
                model1.ScriptId0 = CommonFunctions.GetScripId(ScripCode, MarketWatchConstants.scripId, CommonFunctions.GetSegmentID(ScripCode)).Trim();
                model1.Index = ObjTouchlineDataCollection.Count;
                model1.AssetL = CommonFunctions.GetAsset(model1.Scriptcode0, Enumerations.Order.Exchanges.ZALVITRO.ToString(), CommonFunctions.GetSegmentID(model1.Scriptcode0));
                model1.StrikePriceL0 = CommonFunctions.GetStrikePrice(model1.Scriptcode0, Enumerations.Order.Exchanges.ZALVITRO.ToString(), CommonFunctions.GetSegmentID(model1.Scriptcode0));
                if (CommonFunctions.GetSegmentID(model1.Scriptcode0) == MarketWatchConstants.CurrencyDerivativeSegment)
                {
                    string Instrumenttype = CommonFunctions.GetInstrumentType(model1.Scriptcode0, 2);
                    if (new string[] { MarketWatchConstants.futcurrency, MarketWatchConstants.futidx, MarketWatchConstants.idxfut }.Any(x => x == Instrumenttype))
                    {
                        model1.StrikePriceL0 = string.Empty;
                    }
                    else
                    {
                        // Currency strikes are scaled down by 10000: a raw 725000 becomes 72.5
                        // before formatting with strikepricestring. An empty or non-numeric strike
                        // throws FormatException here and ends in the failure message. The
                        // futcurrency, futidx and idxfut types get an empty strike instead.
                        double strikePrice = Convert.ToDouble(model1.StrikePriceL0) / 10000;
                        model1.StrikePriceL0 = string.Format(MarketWatchConstants.strikepricestring, strikePrice);
                    }
                }
                else if (CommonFunctions.GetSegmentID(model1.Scriptcode0) == MarketWatchConstants.DerivativeSegment)
                {
                    string Instrumenttype = CommonFunctions.GetInstrumentType(model1.Scriptcode0, 1);
                    if (new string[] { ConstantStrings.InstruTypeFF, ConstantStrings.InstruTypeFI }.Any(x => x == Instrumenttype))
                    {
                        model1.StrikePriceL0 = string.Empty;
                    }
                    else
                    {
                        // Derivative strikes are divided by 100 as decimals: 1850000 becomes 18500
                        // before formatting with strikepricestring1. The FF and FI instrument
                        // types get an empty strike.
                        decimal strikePrice = Convert.ToDecimal(model1.StrikePriceL0) / 100;
                        model1.StrikePriceL0 = string.Format(MarketWatchConstants.strikepricestring1, strikePrice);
                    }
                }
                else if (CommonFunctions.GetSegmentID(model1.Scriptcode0) == MarketWatchConstants.BondSegment)
                {
                    // Bond scrips also send a BOW touchline request for the same code, with 2 as
                    // its second argument. Their strike price is left as the lookup returned it.
                    BowProcessor bowProcessor = new BowProcessor();
                    bowProcessor.ProcessBOWBroadcastTouchlineRequest(ScripCodeOnScriptID, 2);
                }
                model1.ExpiryDateL0 = CommonFunctions.GetExpiryDate(model1.Scriptcode0, Enumerations.Order.Exchanges.ZALVITRO.ToString(), CommonFunctions.GetSegmentID(model1.Scriptcode0));
                this.updateMarketWatchList(model1, ConstantStrings.DefaultString);

                // checkSegment chooses the decimal places: segments 1, 2 and 3 use the equity,
                // derivative and currency lookups, and any other segment uses 2.
                int checkSegment = CommonFunctions.GetSegmentFromScripCode(ScripCode);

                if (checkSegment == 1)
                    DecimalPnt = CommonFunctions.GetDecimal(ScripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                else if (checkSegment == 2)
                    DecimalPnt = CommonFunctions.GetDecimal(ScripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Derivative);
                else if (checkSegment == 3)
                    DecimalPnt = CommonFunctions.GetDecimal(ScripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Currency);
                else
                    DecimalPnt = 2;
                // The code is registered with the Touchline flag only when it is absent, so an
                // existing entry keeps its earlier flag.
                SubscribeList.SubscribeScrip subsc = new SubscribeList.SubscribeScrip
                {
                    ScripCode_l = ScripCode,
                    UpdateFlag_s = (short)BroadCastFlagEnum.Touchline
                };
                if (SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(ScripCode)) { }
                else
                    SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(ScripCode, subsc);

                // The confirmation box is modal, so hiding the window, rebuilding the search list
                // and updating the title below all wait until it is dismissed.
                System.Windows.MessageBox.Show(ConstantStrings.ScripPropertiesReformed, ConstantStrings.ScriptInsert, MessageBoxButton.OK, MessageBoxImage.None);
                isWatchChanged = true;
                if (scripInsertWindow != null && scripInsertWindow.IsActive)
                {
                    scripInsertWindow.Hide();
                    ScripInsertUC_VM.TouchLineInsert = false;
                }
                // SearchTemplist is rebuilt as a new list snapshot of all rows, so rows added
                // later are not in it until the next rebuild.
                SearchTemplist = ObjTouchlineDataCollection.Cast<MarketWatchModel>().ToList();
                TitleTouchLine = MarketWatchConstants.titletouchline + "-" + "(" + CurrentTabSlected + "-" + MarketWatchConstants.scripcount + ObjTouchlineDataCollection.Count.ToString() + MarketWatchConstants.rightbrace;
            }
            catch (Exception ex)
            {
                // The catch also covers steps after updateMarketWatchList, so FailScriptInsert can
                // appear even though the row is already in the grid.
                ExceptionUtility.LogError(ex, -1, ConstantStrings.Null);
                System.Windows.MessageBox.Show(ConstantStrings.FailScriptInsert, ConstantStrings.ScriptInsert, MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }

      

        // after Data Received from the Server
        public void AddNewScrip(string pstrMessage)
        {
            // Builds a row from a server message split by RecordHelper: records[1] holds the
            // scrip's fields and records[3] the MWRF fields. The limit check, strike rescaling,
            // decimal choice and subscription follow AddingNewScripHomepage, but most columns are
            // copied as text straight from numbered fields. No confirmation box is shown and no
            // title update happens on this path.
            try
            {
                int count = 0;
                //added count variable to restrict upto 100 script

                RecordSplitter.RecordHelper objRecordHelper = new RecordHelper(pstrMessage);

                long ScripCodeOnScriptID = 0;

                // The code is the part of field 57 before the first '^'. For the swxMsgCode_OLD
                // message code with a field 6 other than a space, field 6 is used instead. Field
                // 57 is read before any length check, so a record with fewer than 58 fields throws
                // and ends in the failure message.
                string scripvalue = objRecordHelper.records[1][57].Split('^')[0];

                if (objRecordHelper.records[1][2] == ConstantStrings.swxMsgCode_OLD &&
                    objRecordHelper.records[1][6] != ConstantStrings.SpaceString)
                {
                    scripvalue = objRecordHelper.records[1][6];
                }

                // Parsing through double accepts decimal text and truncates it: "500325.00" gives
                // 500325.
                ScripCodeOnScriptID = (long)(Convert.ToDouble(scripvalue));

                // Zero adds a blank row and hides the window as the insert-window path does, but
                // the title is not updated here.
                if (ScripCodeOnScriptID == 0) // on add new script button click;
                {
                    MarketWatchModel model = new MarketWatchModel();
                    model.Index = ObjTouchlineDataCollection.Count;
                    this.updateMarketWatchList(model, ConstantStrings.DefaultString);
                    if (scripInsertWindow != null && scripInsertWindow.IsActive)
                    {
                        scripInsertWindow.Hide();
                        ScripInsertUC_VM.TouchLineInsert = false;
                    }
                    return;
                }
                else
                {
                    if (ObjTouchlineDataCollection.Count > 0)
                    {
                        for (int a = 0; a < ObjTouchlineDataCollection.Count; a++)
                        {
                            long b = ObjTouchlineDataCollection[a].Scriptcode0;
                            int Segid = CommonFunctions.GetSegmentFromScripCode(b);
                            if (Segid == 7)
                            {
                                count++;
                            }
                        }
                    }
                }

                int SegIdScript = CommonFunctions.GetSegmentFromScripCode(ScripCodeOnScriptID);
                if (SegIdScript == 7)
                {
                    count++;
                }

                if (count > 100)
                {
                    System.Windows.MessageBox.Show(ConstantStrings.Restrictscript, ConstantStrings.ProMsgBoxCap, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }
                int ScripCode = Convert.ToInt32(ScripCodeOnScriptID);
                insertedScripRow = null;
                MarketWatchModel model1 = new MarketWatchModel();
                model1.Scriptcode0 = Convert.ToInt32(ScripCode);
                // ScriptId0 is copied from field 37 of the message rather than looked up by code.
                model1.ScriptId0 = objRecordHelper.records[1][37];

                // Message for add single script 
                if (objRecordHelper.records[1].Length > 48)
                    model1.Exchange0 = objRecordHelper.records[1][48];

                // Each optional field is copied only when records[1] is long enough to hold that
                // index, so a short record leaves those properties at their defaults.
                if (objRecordHelper.records[1].Length > 49)
                    model1.Market0 = objRecordHelper.records[1][49];

                if (objRecordHelper.records[1].Length > 4)
                    model1.Token0 = objRecordHelper.records[1][4];

                if (objRecordHelper.records[1].Length > 14)
                    model1.AvgTrdPr0 = objRecordHelper.records[1][14];

                if (objRecordHelper.records[1].Length > 5)
                    model1.Ntoken0 = objRecordHelper.records[1][5];

                if (objRecordHelper.records[1].Length > 6)
                    model1.Btoken0 = objRecordHelper.records[1][6];

                // Field 44 is copied to both ZALVITROGrpL0 and, further down, UseGroup0.
                if (objRecordHelper.records[1].Length > 44)
                    model1.ZALVITROGrpL0 = objRecordHelper.records[1][44];

                if (objRecordHelper.records[1].Length > 43)
                    model1.IsIn0 = objRecordHelper.records[1][43];

                if (objRecordHelper.records[1].Length > 38)
                    model1.Ser0 = objRecordHelper.records[1][38];

                if (objRecordHelper.records[1].Length > 59)
                    model1.Coupon0 = objRecordHelper.records[1][59];

                if (objRecordHelper.records[1].Length > 47)
                    model1.DTExpL0 = objRecordHelper.records[1][47];

                if (objRecordHelper.records[1].Length > 53)
                    model1.ExpiryDateL0 = objRecordHelper.records[1][53];

                if (objRecordHelper.records[1].Length > 40)            // Seg: F&O then ExpDateInt will get stored 
                    model1.ExpDateInt0 = objRecordHelper.records[1][40]; // For Sorting ExpDate 

                // With the swxMsgCode_OLD code and request type reqType, fields 72 to 74 go to
                // LowerLPPRange0, UpperLPPRange0 and VolAsk0. Otherwise fields 72 to 75 go to the
                // repo borrow and lend amounts and rates. The same indexes therefore mean
                // different things in the two cases.
                if (objRecordHelper.records[1].Length > 2 && objRecordHelper.records[1][2] == ConstantStrings.swxMsgCode_OLD &&
                    objRecordHelper.records[1].Length > 3 && objRecordHelper.records[1][3] == ConstantStrings.reqType)
                {
                    if (objRecordHelper.records[1].Length > 74)
                        model1.VolAsk0 = objRecordHelper.records[1][74];

                    if (objRecordHelper.records[1].Length > 72)
                        model1.LowerLPPRange0 = objRecordHelper.records[1][72];

                    if (objRecordHelper.records[1].Length > 73)
                        model1.UpperLPPRange0 = objRecordHelper.records[1][73];
                }
                else
                {
                    // For Repo Borrowing
                    if (objRecordHelper.records[1].Length > 72)
                        model1.BorrowAmntInLacs0 = objRecordHelper.records[1][72];

                    if (objRecordHelper.records[1].Length > 73)
                        model1.BorrowRate0 = objRecordHelper.records[1][73];

                    // For Repo Lending
                    if (objRecordHelper.records[1].Length > 74)
                        model1.LendAmntInLacs0 = objRecordHelper.records[1][74];

                    if (objRecordHelper.records[1].Length > 75)
                        model1.LendRate0 = objRecordHelper.records[1][75];
                }
                if (objRecordHelper.records[1].Length > 35)
                    model1.ULTPL0 = objRecordHelper.records[1][35];

                //  Spread = BestAsk - BestBid;
                if (objRecordHelper.records[1].Length > 33)
                {
                    // Spread0 is set only when fields 16 and 19 are both present and neither is a
                    // hyphen or zero. Example: 101.50 in field 19 and 101.25 in field 16 give
                    // "0.25". Otherwise Spread0 keeps its default.
                    if (objRecordHelper.records[1].Length > 16 &&
                        objRecordHelper.records[1][16] != ConstantStrings.hyphen && objRecordHelper.records[1][16] != ConstantStrings.zero &&
                       objRecordHelper.records[1].Length > 19 &&
                        objRecordHelper.records[1][19] != ConstantStrings.hyphen && objRecordHelper.records[1][19] != ConstantStrings.zero)
                        model1.Spread0 = (Convert.ToDouble(objRecordHelper.records[1][19]) -
                            Convert.ToDouble(objRecordHelper.records[1][16])).ToString();
                }


                if (objRecordHelper.records[1].Length > 39)
                    model1.InsTypL0 = objRecordHelper.records[1][39];

                if (objRecordHelper.records[1].Length > 50)
                    model1.MulPlrL0 = objRecordHelper.records[1][50];

                if (objRecordHelper.records[1].Length > 60)
                    model1.NoOfDays0 = objRecordHelper.records[1][60];

                if (objRecordHelper.records[1].Length > 46)
                    model1.MktLotL0 = objRecordHelper.records[1][46];

                if (objRecordHelper.records[1].Length > 42)
                    model1.OTypeL0 = objRecordHelper.records[1][42];

                if (objRecordHelper.records[1].Length > 52)
                    model1.TUnitL0 = objRecordHelper.records[1][52];

                if (objRecordHelper.records[1].Length > 44)
                    model1.UseGroup0 = objRecordHelper.records[1][44];

                if (objRecordHelper.records[1].Length > 45)
                    model1.UseSymbol0 = objRecordHelper.records[1][45];

                if (objRecordHelper.records[1].Length > 25)
                    model1.LifetimeLow0 = objRecordHelper.records[1][25];

                if (objRecordHelper.records[1].Length > 26)
                    model1.LifetimeHigh0 = objRecordHelper.records[1][26];

                // Price and MWRF Records
                if (objRecordHelper.records[1].Length > 86)
                    model1.UAssetL0 = objRecordHelper.records[1][86];

                // Repo Record Fields
                if (objRecordHelper.records[1].Length > 66)
                    model1.SettlementType0 = objRecordHelper.records[1][66];

                if (objRecordHelper.records[1].Length > 68)
                    model1.RepoTenor0 = objRecordHelper.records[1][68];

                if (objRecordHelper.records[1].Length > 69)
                    model1.SecurityType0 = objRecordHelper.records[1][69];

                // Field 69 feeds both SecurityType0 and RepoType0, and field 66 feeds both
                // SettlementType0 and AssetL below. The MWRF tuple that follows reads fields 0 to
                // 5 of records[3] without length checks. A message lacking that record, or with
                // fewer fields in it, throws and is reported as a failed insert.
                if (objRecordHelper.records[1].Length > 69)
                    model1.RepoType0 = objRecordHelper.records[1][69];

                (model1.MWRFID0, model1.MWRFExchange0, model1.MWRFMarket0, model1.MWRFToken0, model1.MWRFRowState0, model1.MWRFYPos0) = 
                    (objRecordHelper.records[3][0], objRecordHelper.records[3][1], objRecordHelper.records[3][2], objRecordHelper.records[3][3], objRecordHelper.records[3][4], objRecordHelper.records[3][5]);

                model1.Index = ObjTouchlineDataCollection.Count;
                if (objRecordHelper.records[1].Length > 66)
                    model1.AssetL = objRecordHelper.records[1][66];

                // Field 41 is the raw strike. The segment checks below rescale it as
                // AddingNewScripHomepage does: divided by 10000 for currency and by 100 for
                // derivatives, except for futures types, which get an empty strike.
                if (objRecordHelper.records[1].Length > 41)
                    model1.StrikePriceL0 = objRecordHelper.records[1][41];

                // to change strike prices of option instrument prices in currency segment
                if (CommonFunctions.GetSegmentID(model1.Scriptcode0) == MarketWatchConstants.CurrencyDerivativeSegment)
                {
                    string Instrumenttype = CommonFunctions.GetInstrumentType(model1.Scriptcode0, 2);
                    if (new string[] { MarketWatchConstants.futcurrency, MarketWatchConstants.futidx, MarketWatchConstants.idxfut }.Any(x => x == Instrumenttype))
                    {
                        model1.StrikePriceL0 = string.Empty;
                    }
                    else
                    {
                        double strikePrice = Convert.ToDouble(model1.StrikePriceL0) / 10000;
                        model1.StrikePriceL0 = string.Format(MarketWatchConstants.strikepricestring, strikePrice);
                    }
                }
                //to change strike prices of option instrument prices in FO segment
                else if (CommonFunctions.GetSegmentID(model1.Scriptcode0) == MarketWatchConstants.DerivativeSegment)
                {
                    string Instrumenttype = CommonFunctions.GetInstrumentType(model1.Scriptcode0, 1);
                    if (new string[] { ConstantStrings.InstruTypeFF, ConstantStrings.InstruTypeFI }.Any(x => x == Instrumenttype))
                    {
                        model1.StrikePriceL0 = string.Empty;
                    }
                    else
                    {
                        decimal strikePrice = Convert.ToDecimal(model1.StrikePriceL0) / 100;
                        model1.StrikePriceL0 = string.Format(MarketWatchConstants.strikepricestring1, strikePrice);
                    }
                }
                else if (CommonFunctions.GetSegmentID(model1.Scriptcode0) == MarketWatchConstants.BondSegment)
                {
                    BowProcessor bowProcessor = new BowProcessor();
                    bowProcessor.ProcessBOWBroadcastTouchlineRequest(ScripCodeOnScriptID, 2);
                }

                if (objRecordHelper.records[1].Length > 53)
                    model1.ExpiryDateL0 = objRecordHelper.records[1][53];

                if (objRecordHelper.records[1].Length > 30)
                    model1.LowerCtLmt0 = objRecordHelper.records[1][30];

                if (objRecordHelper.records[1].Length > 29)
                    model1.UpperCtLmt0 = objRecordHelper.records[1][29];
                // The row enters the collection only here, after all its fields are set, so an
                // exception before this line leaves the collection unchanged.
                this.updateMarketWatchList(model1, ConstantStrings.DefaultString);

                int checkSegment = CommonFunctions.GetSegmentFromScripCode(ScripCode);

                if (checkSegment == 1)
                    DecimalPnt = CommonFunctions.GetDecimal(ScripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                else if (checkSegment == 2)
                    DecimalPnt = CommonFunctions.GetDecimal(ScripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Derivative);
                else if (checkSegment == 3)
                    DecimalPnt = CommonFunctions.GetDecimal(ScripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Currency);
                else
                    DecimalPnt = 2;

                SubscribeList.SubscribeScrip subsc = new SubscribeList.SubscribeScrip
                {
                    ScripCode_l = ScripCode,
                    UpdateFlag_s = (short)BroadCastFlagEnum.Touchline
                };
                // As on the insert-window path, an already registered code keeps its existing
                // subscription entry.
                if (SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(ScripCode)) { }
                else
                    SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(ScripCode, subsc);
                
                // With no confirmation box on this path, the window is hidden and SearchTemplist
                // is rebuilt right after the row is added.
                isWatchChanged = true;
                if (scripInsertWindow != null && scripInsertWindow.IsActive)
                {
                    scripInsertWindow.Hide();
                    ScripInsertUC_VM.TouchLineInsert = false;
                }
                SearchTemplist = ObjTouchlineDataCollection.Cast<MarketWatchModel>().ToList();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ConstantStrings.Null);
                System.Windows.MessageBox.Show(ConstantStrings.FailScriptInsert, ConstantStrings.ScriptInsert, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
        }

        #endregion Event
    }
}

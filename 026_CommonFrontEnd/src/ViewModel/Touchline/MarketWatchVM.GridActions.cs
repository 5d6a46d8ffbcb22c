/*
 * Formats the market watch grid's price cells from the broadcast scrip dictionary and objDicDP,
 * and handles the grid's user actions: text export, row delete, blank row insert, drag and drop,
 * scrip insert, column profile switching, type-ahead search and scroll-driven subscription. Row
 * actions edit ObjTouchlineDataCollection, set the isWatchChanged and hasMarketWatchChanged flags
 * and then move the grid selection. Type-ahead search keeps its state in static fields
 * (searchString, searchStringCnt, timerForSearching), and a timer clears that state after a pause
 * in typing. Scrolling rebuilds TouchLineList under TouchlineLock and compares it with the
 * previous list to find which scrips came into view and which left it.
 */
#region NameSpaces
using CommonFrontEnd.View.Touchline;
using BroadcastHelper;
using BroadcastMaster;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using Infrastructure;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.ViewModel.Profiling;
using CommonFrontEnd.ViewModel.Settings;
using Microsoft.Win32;
using RecordSplitter;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Interop;
using Utilities;
using UserDetails = CommonFrontEnd.Global.UserDetails;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.SharedMemories.MasterSharedMemory;
using Timer = System.Timers.Timer;

#endregion

namespace CommonFrontEnd.ViewModel.Touchline
{
    // The touchline view, which the namespace MarketWatch would otherwise hide.
    using MarketWatch = CommonFrontEnd.View.Touchline.MarketWatch;
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        #region Public Methods
        /// <summary>
        /// To display product difference
        /// </summary>
        private string _SetProductDiffColor(int token)
        {
            // The last trade branch needs both a previous close and a last trade rate; without a
            // trade it falls back to the indicative equilibrium price, and if neither pair is
            // usable it returns the ConvertNaN placeholder.
            if ((BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l != 0) && (BroadcastMasterMemory.objScripDetailsConDict[token].LastTradeRate_l != 0))
            {
                // Only the sign of the rounded percentage change is used here. Example: last trade
                // 10500 and previous close 10000 give (500 * 100) / 10000 = 5.00, which is not
                // negative, so the cell is green.
                if (Math.Round((double)(((BroadcastMasterMemory.objScripDetailsConDict[token].LastTradeRate_l) - (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l)) * 100) / (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l), 2) >= 0)
                {
                    // The shown value is the raw difference scaled by 10^DecimalPnt, with the plus
                    // sign added. Example: a difference of 500 with DecimalPnt 2 becomes 5.00.
                    return String.Format(Resource.SetProductDiffGreen, Resource.Plus, Math.Round(((BroadcastMasterMemory.objScripDetailsConDict[token].LastTradeRate_l) - (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l)) / Math.Pow(10, DecimalPnt), 2).ToString(Resource.DecimalFormat));
                }
                else if (Math.Round((double)(((BroadcastMasterMemory.objScripDetailsConDict[token].IndicativeEqPrice_l) - (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l)) * 100) / (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l), 2) >= 0)
                {
                    // Gives the same green output as the first branch, built from the last trade
                    // difference.
                    return String.Format(Resource.SetProductDiffGreen, Resource.Plus, Math.Round(((BroadcastMasterMemory.objScripDetailsConDict[token].LastTradeRate_l) - (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l)) / Math.Pow(10, DecimalPnt), 2).ToString(Resource.DecimalFormat));
                }
                else
                {
                    // No sign is added because a negative difference already carries its own minus
                    // sign.
                    return String.Format(Resource.SetProductDiffRed, Math.Round(((BroadcastMasterMemory.objScripDetailsConDict[token].LastTradeRate_l) - (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l)) / Math.Pow(10, DecimalPnt), 2).ToString(Resource.DecimalFormat));
                }
            }
            else if ((BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l != 0) && (BroadcastMasterMemory.objScripDetailsConDict[token].IndicativeEqPrice_l != 0))
            {
                // Used only when there is no last trade rate: the indicative price's change
                // against the previous close picks the colour.
                if (Math.Round((double)(((BroadcastMasterMemory.objScripDetailsConDict[token].IndicativeEqPrice_l) - (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l)) * 100) / (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l), 2) >= 0)
                {
                    // Example: indicative price 9900 and previous close 10000 give a -1.00%
                    // change, so this green return is skipped and the red one below is used.
                    return String.Format(Resource.SetProductDiffGreen, Resource.Plus, Math.Round(((BroadcastMasterMemory.objScripDetailsConDict[token].IndicativeEqPrice_l) - (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l)) / Math.Pow(10, DecimalPnt), 2).ToString(Resource.DecimalFormat));
                }
                else
                {
                    // Red output built from the indicative price difference, with no plus sign.
                    return String.Format(Resource.SetProductDiffRed, Math.Round(((BroadcastMasterMemory.objScripDetailsConDict[token].IndicativeEqPrice_l) - (BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l)) / Math.Pow(10, DecimalPnt), 2).ToString(Resource.DecimalFormat));
                }
            }
            else
            {
                // The previous close is zero, or both the last trade and indicative prices are
                // zero, so no change can be computed.
                return Resource.ConvertNaN;
            }
        }
        /// <summary>
        /// To diaplay traded value
        /// </summary>
        private string _SetTradedValueColor(int token)
        {
            // Built by one of the three unit branches below and returned at the end.
            string lstrTradedValueColor;
            // Unit_c selects the suffix. In every branch the raw traded value is divided by 100
            // first.
            if (BroadcastMasterMemory.objScripDetailsConDict[token].Unit_c == 'C')
            {
                // Example: TradedValue_l 123456 gives 1234.56, formatted with the CrAbbr suffix.
                lstrTradedValueColor = String.Format(Resource.SetColorFormat, Convert.ToString(BroadcastMasterMemory.objScripDetailsConDict[token].TradedValue_l / (Math.Pow(10, 2))), Resource.CrAbbr);
            }
            else if (BroadcastMasterMemory.objScripDetailsConDict[token].Unit_c == 'L')
            {
                // Same scaling, with the LkAbbr suffix.
                lstrTradedValueColor = String.Format(Resource.SetColorFormat, Convert.ToString(BroadcastMasterMemory.objScripDetailsConDict[token].TradedValue_l / (Math.Pow(10, 2))), Resource.LkAbbr);
            }
            else
            {
                // Any other unit code gives the bare scaled number with no format or suffix.
                lstrTradedValueColor = Convert.ToString(BroadcastMasterMemory.objScripDetailsConDict[token].TradedValue_l / (Math.Pow(10, 2)));
            }
            return lstrTradedValueColor;
        }

        private string _WeeklowColor(int token, string weeklow, int DecimalPnt)
        {
            // Stays EmptySpace when the token has no objDicDP entry, so the method then returns
            // EmptySpace whatever weeklow holds.
            string l1 = Resource.EmptySpace;
            if (objDicDP.ContainsKey(token))
            {
                // Converts from paise using DecimalPnt; a ConvertNaN result is turned into
                // EmptySpace so it is never shown.
                l1 = CommonFunctions.ConvertPricefrom_Paisa(objDicDP[token].WeeksLowprice, DecimalPnt) == Resource.ConvertNaN ? Resource.EmptySpace : CommonFunctions.ConvertPricefrom_Paisa(objDicDP[token].WeeksLowprice, DecimalPnt);
            }
            if (l1 != Resource.EmptySpace)
            {
                // The live value is compared only when it is present and the stored low is not
                // zero. Otherwise the stored string is returned as it is.
                if (!string.IsNullOrEmpty(weeklow) && Convert.ToDouble(l1) != 0)
                {
                    // Example: weeklow "95.5" against a stored "100.00" returns "95.5". The live
                    // value is printed through double.ToString, so trailing zeros are dropped.
                    if (Convert.ToDouble(weeklow) < Convert.ToDouble(l1))
                        return Convert.ToDouble(weeklow).ToString() == Resource.ConvertNaN ? Resource.EmptySpace : Convert.ToDouble(weeklow).ToString();
                    else
                        return l1.ToString() == Resource.ConvertNaN ? Resource.EmptySpace : l1.ToString();
                }
                else
                    return l1.ToString() == Resource.ConvertNaN ? Resource.EmptySpace : l1.ToString();
            }
            else
                return l1.ToString() == Resource.ConvertNaN ? Resource.EmptySpace : l1.ToString();
        }

        /// <summary>
        /// Mirror of _WeeklowColor that keeps the higher of the live weekly high and the stored
        /// weekly high.
        /// </summary>
        private string _WeekHighColor(int token, string weekhigh, int DecimalPnt)
        {
            // Stays EmptySpace when the token has no objDicDP entry, so the method then returns
            // EmptySpace.
            string l1 = Resource.EmptySpace;
            string l2 = Resource.EmptySpace;
            if (objDicDP.ContainsKey(token))
            {
                // The stored high is converted from paise using DecimalPnt, and ConvertNaN is
                // mapped to EmptySpace.
                l1 = CommonFunctions.ConvertPricefrom_Paisa(objDicDP[token].WeeksHighprice, DecimalPnt) == Resource.ConvertNaN ? Resource.EmptySpace : CommonFunctions.ConvertPricefrom_Paisa(objDicDP[token].WeeksHighprice, DecimalPnt);
                l2 = CommonFunctions.ConvertPricefrom_Paisa(objDicDP[token].WeeksLowprice, DecimalPnt) == Resource.ConvertNaN ? Resource.EmptySpace : CommonFunctions.ConvertPricefrom_Paisa(objDicDP[token].WeeksLowprice, DecimalPnt);
            }
            // Only a non-empty stored high leads to the comparison below.
            if (l1 != Resource.EmptySpace)
            {
                // The live high is compared only when it is present and the stored high is not
                // zero.
                if (!string.IsNullOrEmpty(weekhigh) && Convert.ToDouble(l1) != 0)
                {
                    // Example: weekhigh "210" against a stored "200.00" returns "210"; a live
                    // value of "190" returns "200.00".
                    if (Convert.ToDouble(weekhigh) > Convert.ToDouble(l1))
                        return Convert.ToDouble(weekhigh).ToString() == Resource.ConvertNaN ? Resource.EmptySpace : Convert.ToDouble(weekhigh).ToString();
                    else
                        return l1.ToString() == Resource.ConvertNaN ? Resource.EmptySpace : l1.ToString();
                }
                else
                    return l1.ToString() == Resource.ConvertNaN ? Resource.EmptySpace : l1.ToString();
            }
            else
                return l1.ToString() == Resource.ConvertNaN ? Resource.EmptySpace : l1.ToString();
        }

        /// <summary>
        /// To display close rate
        /// </summary>
        private string _ClosePriceColor(int token, int DecimalPnt)
        {
            // The close rate wins when it is set. Otherwise the previous close is used, and when
            // that is also zero, the last trade rate.
            if (BroadcastMasterMemory.objScripDetailsConDict[token].CloseRate_l == 0)
            {
                // When the previous close is zero, the NaN test reads
                // objDicDP[token].PreviousClosePrice but the value returned is the converted last
                // trade rate. This indexer has no ContainsKey guard, unlike the weekly methods.
                return BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l == 0 ? CommonFunctions.ConvertPricefrom_Paisa(objDicDP[token].PreviousClosePrice, DecimalPnt) == Resource.ConvertNaN ? Resource.EmptySpace : CommonFunctions.ConvertPricefrom_Paisa((long)BroadcastMasterMemory.objScripDetailsConDict[token].LastTradeRate_l, DecimalPnt)
                                                                                                    : CommonFunctions.ConvertPricefrom_Paisa(BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l, DecimalPnt) == Resource.ConvertNaN ? Resource.EmptySpace : CommonFunctions.ConvertPricefrom_Paisa((long)BroadcastMasterMemory.objScripDetailsConDict[token].PrevClosePrice_l, DecimalPnt);
            }
            else
            {
                // Converts the close rate from paise using DecimalPnt, and shows EmptySpace in
                // place of ConvertNaN.
                return CommonFunctions.ConvertPricefrom_Paisa((long)BroadcastMasterMemory.objScripDetailsConDict[token].CloseRate_l, DecimalPnt) == Resource.ConvertNaN ? Resource.EmptySpace : CommonFunctions.ConvertPricefrom_Paisa((long)BroadcastMasterMemory.objScripDetailsConDict[token].CloseRate_l, DecimalPnt);
            }
        }

        private void _ShowScripDetails(int ScriptCode)
        {
            // FirstOrDefault gives null when no ProfileSettings window is open.
            ProfileSettings objProfileSettings = System.Windows.Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
        }
        /// <summary>
        /// To save touchline list in text format
        /// </summary>
        public void exportToText()
        {
            // The warning does not return, so the save dialog still opens and only the header
            // lines are written.
            if (ObjTouchlineDataCollection.Count == 0)
            {
                MessageBox.Show(Resource.TouchlineMsg2, Resource.WindowMessageBoxCaption, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            // Declared outside the try blocks so the finally block can flush and close it even
            // when writing throws.
            StreamWriter streamWriter = null;
            SaveFileDialog saveFileDialog = new SaveFileDialog();
            saveFileDialog.DefaultExt = Extension.Txt;
            saveFileDialog.Filter = Resource.FileDialogFilter;
            // ShowDialog returns a nullable bool, so comparing with true treats both cancel and
            // null as "do nothing".
            if (saveFileDialog.ShowDialog() == true)
            {
                try
                {
                    try
                    {
                        List<DataGridColumn> ColumnCollection = new List<DataGridColumn>();
                        ColumnCollection = dataGrid.Columns.ToList();
                        // The false argument overwrites any existing file instead of appending to
                        // it.
                        streamWriter = new StreamWriter(saveFileDialog.FileName, false, Encoding.UTF8);
                        try
                        {
                            string CurrIndex = "";
                            // The index value is divided by 100 for display. Example: 6543210
                            // becomes 65432.1. An empty index dictionary gives IntialIndex
                            // instead.
                            if (MasterSharedMemory.objDicIndices.Count() != 0)
                            {
                                // If the dictionary is not empty but lacks ExchIDToken, the
                                // indexer throws; the inner catch logs this and shows the failure
                                // message.
                                CurrIndex = (MasterSharedMemory.objDicIndices[BroadcastData.GETInstance.ExchIDToken].IndexValue / Math.Pow(10, 2)).ToString();
                            }
                            else
                            {
                                CurrIndex = Resource.IntialIndex;
                            }
                            // The header line holds today's date, a tab, the current time and the
                            // index value, followed by a separator line.
                            streamWriter.WriteLine(Resource.DateFormat + DateTime.Today.ToString(Resource.SaveDateTime) + Resource.SymbolTab + DateTime.Now.ToString(Resource.TimeFormat) + Resource.ExportIndex + CurrIndex);
                            streamWriter.Write(Resource.ExportLine);
                            streamWriter.WriteLine();
                            foreach (MarketWatchModel row in ObjTouchlineDataCollection)
                            {
                                // Only rows with a positive Scriptcode0 are written, so rows with
                                // no scrip code are left out of the file.
                                if (row.Scriptcode0 > 0)
                                {
                                    // ExportRowData writes the row's fields with tab separators,
                                    // and the next line ends the row.
                                    ExportRowData(row, streamWriter, "\t");
                                    streamWriter.WriteLine("");
                                }
                            }
                            MessageBox.Show(Resource.ExportMessage1 + saveFileDialog.FileName, Resource.MarketWatchExportMessage1, MessageBoxButton.OK, MessageBoxImage.Information);
                        }

                        catch (Exception ex)
                        {
                            // Errors while writing rows land here; the outer catch below handles
                            // errors from copying the columns or creating the file, such as a
                            // locked path.
                            ExceptionUtility.LogError(ex, -1, Resource.EmptySpace);
                            MessageBox.Show(Resource.ExportMessage2, Resource.MarketWatchExportMessage1, MessageBoxButton.OK, MessageBoxImage.Stop);

                        }
                    }

                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex, -1, Resource.EmptySpace);
                        MessageBox.Show(Resource.ExportMessage2, Resource.MarketWatchExportMessage1, MessageBoxButton.OK, MessageBoxImage.Stop);
                    }
                }
                finally
                {
                    // Runs whether or not writing succeeded, so any data written so far is flushed
                    // and the file handle is released.
                    if (streamWriter != null)
                    {
                        streamWriter.Flush();
                        streamWriter.Close();
                    }
                }

            }
        }
        /// <summary>
        /// Method to change the grid lines for the datagrid
        /// </summary>
        private void _ChangeGridLines()
        {
            // Flips between the two grid line states on each call, changing GrdlineVisible and
            // GridLinesVisibility together.
            if (GridLinesVisibility == Resource.GridLinesVisibility)
            {
                GrdlineVisible = Resource.GrdlineVisiblility;
                GridLinesVisibility = Resource.GridLine;
            }
            else
            {
                GrdlineVisible = Resource.GrdlFalse;
                GridLinesVisibility = Resource.GridLinesVisibility;
            }
        }

        public void Delete_Scrips_row()
        {
            try
            {
                if (SelectedItem != null)
                {
                    // The index is read before removal so it can place the selection after the
                    // rows are deleted.
                    int selectedIndex = MWdatagrid.SelectedIndex;
                    // Selected rows are copied to a separate list first, because removing rows
                    // from the collection changes SelectedItems while it is being enumerated.
                    List<MarketWatchModel> objcol = new List<MarketWatchModel>();
                    foreach (MarketWatchModel row in MWdatagrid.SelectedItems)
                    {
                        objcol.Add(row);
                    }
                    int check = 0;
                    foreach (MarketWatchModel row in objcol)
                    {
                        long currentLongKey = row.Scriptcode0;
                        hasMarketWatchChanged = true;
                        ObjTouchlineDataCollection.Remove(row);
                        check++;
                    }
                    // The watch is marked changed only when at least one row was removed.
                    if (check > 0) isWatchChanged = true;
                    //To select the next removed items index when deleted the scrip......

                    if (MWdatagrid.Items.Count == selectedIndex)
                    {
                        if (((selectedIndex - 1) != -1))
                        {
                            MWdatagrid.CurrentItem = MWdatagrid.Items[selectedIndex - 1];
                            MWdatagrid.SelectedItem = MWdatagrid.Items[selectedIndex - 1];
                        }
                    }
                    // Otherwise the row that moved into the old index is selected. An index past
                    // the end throws, and the catch only logs the message.
                    if (MWdatagrid.Items.Count != selectedIndex)
                    {
                        if (MWdatagrid.Items[selectedIndex] != null)
                        {
                            MWdatagrid.CurrentItem = MWdatagrid.Items[selectedIndex];
                            MWdatagrid.SelectedItem = MWdatagrid.Items[selectedIndex];
                        }
                    }
                    // The search list is rebuilt from the remaining rows so later searches do not
                    // find deleted scrips.
                    SearchTemplist = ObjTouchlineDataCollection.Cast<MarketWatchModel>().ToList();
                }
            }
            catch (Exception e) { Logger.WriteLog(e.Message); }

        }

        private void _ExecuteCommand(object obj)
        {
            // The command parameter is ignored.
            ExecuteCommand();
        }

        /// <summary>
        /// Gives the focus back to the main window
        /// </summary>
        private void _FocusMainWindow(object obj)
        {
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        /// <summary>
        /// Remembers the row being dragged
        /// </summary>
        private void _DragStart(object obj)
        {
            // The cast gives null when nothing is selected, and _DropScrip then does nothing.
            currentDraggedMWItem = (MarketWatchModel)dataGrid.SelectedItem;
        }

        /// <summary>
        /// Moves the dragged row to the selected position
        /// </summary>
        private void _DropScrip(object obj)
        {
            if (currentDraggedMWItem != null)
            {
                // The target index is taken before the removal, so dragging a row downward puts it
                // just after the row that was selected. Example: moving row 1 onto row 4 of 6
                // leaves it at index 4, after the old row 4. A drop with no selection (-1) makes
                // Insert throw.
                int dropIndex = MWdatagrid.SelectedIndex;
                ObjTouchlineDataCollection.Remove(currentDraggedMWItem);
                ObjTouchlineDataCollection.Insert(dropIndex, currentDraggedMWItem);
                // Cleared so a second drop without a new drag does not move the row again.
                currentDraggedMWItem = null;
            }
        }

        /// <summary>
        /// Inserts a blank row in the market watch
        /// </summary>
        public void Insert_Blank_row(string lstrMsg = "")
        {
            try
            {
                RecordHelper recordHelper = null;
                // A non-empty message is parsed by RecordHelper; an empty message gives a plain
                // blank row.
                if (lstrMsg.Length > 0)
                {
                    recordHelper = new RecordHelper(lstrMsg);
                }
                // Blank rows are refused when either the selected tab type or the loaded FileType
                // is one of the read-only types.
                if (UserDetails.SelectedTabType == Resource.ReadOnlyTabType1 || UserDetails.SelectedTabType == Resource.ReadOnlyTabType2 || UserDetails.SelectedTabType == Resource.ReadOnlyTabType3
                    || FileType == Resource.ReadOnlyTabType1 || FileType == Resource.ReadOnlyTabType2 || FileType == Resource.ReadOnlyTabType3)
                {
                    MessageBox.Show(Resource.BlankRowNotAllowedMsg + FileType, Resource.WindowMessageBoxCaption, MessageBoxButton.OK, MessageBoxImage.Stop);
                }
                else
                {
                    MarketWatchModel blankRow = new MarketWatchModel();
                    isWatchChanged = true;
                    hasMarketWatchChanged = true;
                    if (recordHelper != null)
                    {
                        // Fields 0, 2, 3, 4 and 5 of record 3 are copied into the row. A message
                        // with fewer records or fields throws, and the catch logs it.
                        blankRow.MWRFID0 = recordHelper.records[3][0];
                        blankRow.MWRFMarket0 = recordHelper.records[3][2];
                        blankRow.MWRFToken0 = recordHelper.records[3][3];
                        blankRow.MWRFRowState0 = recordHelper.records[3][4];
                        blankRow.MWRFYPos0 = recordHelper.records[3][5];
                    }
                    // Both change flags are already set before the row is added.
                    AddRowToWatch(blankRow, Resource.BlankRow);
                    if (dataGrid != null)
                    {
                        // Focus goes back to the grid so keyboard navigation and type-ahead keep
                        // working after the insert.
                        dataGrid.Focus();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Resource.EmptySpace);
            }
        }

        /// <summary>
        /// Checks whether the file is opened by another process
        /// </summary>
        public static bool IsFileinUse(string fname)
        {
            FileStream fileStream = null;
            try
            {
                // Exclusive read-write access fails with an IOException when another handle has
                // the file open. FileNotFoundException also derives from IOException, so a missing
                // file returns true as well.
                fileStream = File.Open(fname, FileMode.Open, FileAccess.ReadWrite, FileShare.None);
            }
            catch (IOException)
            {
                return true;
            }
            finally
            {
                // Closing the stream at once means this check leaves no lock on the file.
                if (fileStream != null)
                    fileStream.Close();
            }
            return false;
        }

        /// <summary>
        /// Opens the scrip insert window for the selected tab
        /// </summary>
        private void _OpenScripInsert()
        {
            // Scrip insert is refused for an empty tab or file type, or for any read-only tab or
            // file type.
            if (UserDetails.SelectedTabType == Resource.EmptySpace || FileType == Resource.EmptySpace || FileType == Resource.ReadOnlyTabType4
                || FileType == Resource.ReadOnlyTabType1 || FileType == Resource.ReadOnlyTabType2 || FileType == Resource.ReadOnlyTabType3 || FileType == Resource.ReadOnlyFileType
                || UserDetails.SelectedTabType == Resource.ReadOnlyTabType4 || UserDetails.SelectedTabType == Resource.ReadOnlyTabType1
                || UserDetails.SelectedTabType == Resource.ReadOnlyTabType2 || UserDetails.SelectedTabType == Resource.ReadOnlyTabType3
                || UserDetails.SelectedTabType == Resource.ReadOnlySelectedTabType)
            {
                MessageBox.Show(Resource.ScripInsertNotAllowedMsg, Resource.WindowMessageBoxCaption, MessageBoxButton.OK, MessageBoxImage.Stop);
            }
            else
            {
                // The watch file path is built from the directory, the selected tab name and the
                // watch file extension.
                string filePath = marketWatchDirectory.ToString() + UserDetails.SelectedTab + Resource.MarketWatchFileExtension;
                bool fileInUse = IsFileinUse(filePath);
                if (fileInUse)
                {
                    MessageBox.Show(Resource.FileInUseMsg1 + UserDetails.SelectedTab + Resource.FileInUseMsg2, Resource.WindowMessageBoxCaption, MessageBoxButton.OK, MessageBoxImage.Stop);
                }
                else
                {
                    // The flag is set before the modal dialog opens so the insert view model knows
                    // the touchline started it. ShowDialog blocks until the window closes.
                    ScripInsertUC_VM.TouchLineInsert = true;
                    scripInsertWindow.Owner = System.Windows.Application.Current.MainWindow;
                    scripInsertWindow.ShowDialog();
                }
            }
        }

        // Points Submenu click
        public void OnSubmenuSelection(object sender)
        {
            // The sender is expected to be routed event args whose OriginalSource is the clicked
            // header item. Any other sender makes the next line throw a NullReferenceException.
            RoutedEventArgs args = sender as RoutedEventArgs;

            SelectedProfilename = ((HeaderedItemsControl)args.OriginalSource).Header.ToString();
            // This fills the static FetchedColumnsFromMemory, so it must run before the collection
            // is read on the next line.
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilename, NotificationType.TouchLine.ToString());
            ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel> fetchedColumnThemeData = CommonFrontEnd.ViewModel.Profiling.ColumnProfilingVM.FetchedColumnsFromMemory;

            List<string> selectedColumn = new List<string>();
            foreach (string profile in fetchedColumnThemeData.Select(plicyName => plicyName.PolicyName))
            {
                if (SelectedProfilename == profile)
                {
                    selectedColumn.Add(fetchedColumnThemeData.Select(columnName => columnName.Columninfo).FirstOrDefault());
                }
            }
            // Setting the policy flag first makes InitialiseColumnsMW rebuild the columns from the
            // chosen profile.
            isMarketWatchPolicy = true;
            InitialiseColumnsMW(TabName, isMarketWatchPolicy);
        }

        private static void _OnTimedEvent(object sender, System.Timers.ElapsedEventArgs e)
        {
            // The handler runs on a timer thread and disables the timer itself, so each typing
            // burst is reset only once.
            timerForSearching.Enabled = false;
            searchString = string.Empty;
            searchStringCnt = 0;
        }
        /// <summary>
        /// DataGrid Search Value By Alphabet 
        /// </summary>
        public void SearchScrip()
        {
            if (objTouchlineDataCollection != null && objTouchlineDataCollection.Count > 0)
            {
                // The search starts at the row after the current selection. A missing selection
                // (-1) or the last row both start from row 0.
                int totalRows = dataGrid.Items.Count;
                int SelectedRow = dataGrid.SelectedIndex + 1;
                if (SelectedRow < 0 || SelectedRow >= totalRows)
                    SelectedRow = 0;

                // Each row is visited once, wrapping to the top. Example: with 5 rows and row 2
                // selected, the rows are checked in the order 3, 4, 0, 1, 2.
                for (int index = 0, rowNo = SelectedRow; index < totalRows; rowNo++, index++)
                {
                    if (rowNo == totalRows)
                        rowNo = 0;
                    object gridItem = dataGrid.Items[rowNo];
                    string ScriColChar = ((MarketWatchModel)gridItem).ScriptId0;

                    // The prefix length is capped at the scrip id's length so Substring cannot run
                    // past the end.
                    int searchLength = searchStringCnt > ScriColChar.Length ? ScriColChar.Length : searchStringCnt;
                    string compareString = ScriColChar.Substring(0, searchLength);
                    // Example: with searchString "AC" and rows "ABB", "ACC", "ADANI", the first
                    // match after the selection is "ACC", which is selected and scrolled into
                    // view.
                    if (compareString == searchString)
                    {
                        dataGrid.CurrentItem = gridItem;
                        dataGrid.ScrollIntoView(gridItem);
                        dataGrid.SelectedItem = gridItem;
                        break;
                    }
                }
            }
        }

        public void DataGrid_SearchScrip(KeyEventArgs e)
        {
            // KeyConverter gives the key's display name.
            String KeyChar = new KeyConverter().ConvertToString(e.Key);

            // Keys whose name contains a digit, for example F1, return without changing the search
            // text.
            if ((KeyChar.ToString().ToList()).Any(c => char.IsNumber(c)))
                return;
            else
            {

                // Escape or Return clears the search text at once, without waiting for the timer.
                if (e.Key == Key.Escape || e.Key == Key.Return)
                {
                    searchString = Resource.EmptySpace;
                    searchStringCnt = 0;
                }
                else if (
                    (e.Key >= Key.D0 && e.Key <= Key.D9)
                    || (e.Key >= Key.A && e.Key <= Key.Z)
                    || (e.Key >= Key.NumPad0 && e.Key <= Key.NumPad9))
                {
                    // With Shift held, digit keys add the shifted symbol from the resources
                    // instead of the digit.
                    if (e.KeyboardDevice.Modifiers == ModifierKeys.Shift)
                    {
                        if (e.Key == Key.D1)
                            searchString += Resource.Excl;
                        else if (e.Key == Key.D2)
                            searchString += Resource.At;
                        else if (e.Key == Key.D3)
                            searchString += Resource.Hash;
                        else if (e.Key == Key.D4)
                            searchString += Resource.Dollar;
                        else if (e.Key == Key.D5)
                            searchString += Resource.Percentage;
                        else if (e.Key == Key.D6)
                            searchString += Resource.Hat;
                        else if (e.Key == Key.D7)
                            searchString += Resource.And;
                        else if (e.Key == Key.D8)
                            searchString += Resource.Aster;
                        else if (e.Key == Key.D9)
                            searchString += Resource.Open;
                        else if (e.Key == Key.D0)
                            searchString += Resource.Close;
                    }
                    else
                    {
                        if (e.Key >= Key.D0 && e.Key <= Key.D9)

                        {
                            string enumstring = e.Key.ToString();

                            // Key names for the top-row digits are "D" followed by the digit, so
                            // character 1 is the digit. Example: D5 gives "5".
                            string keyname = enumstring.Substring(1, 1);
                            searchString += keyname;

                        }

                        else if (e.Key >= Key.NumPad0 && e.Key <= Key.NumPad9)
                        {
                            string enumstring = e.Key.ToString();
                            // Numpad key names are "NumPad" followed by the digit, so character 6
                            // is the digit. Example: NumPad7 gives "7".
                            string keyname = enumstring.Substring(6, 1);
                            searchString += keyname;

                        }

                        else if (e.KeyboardDevice.Modifiers == ModifierKeys.None)
                            searchString += e.Key.ToString();

                    }
                    // The counter goes up by one for each accepted key, and SearchScrip uses it as
                    // the prefix length.
                    searchStringCnt++;
                    SearchScrip();
                    // The timer is created once and lazily, with the reset handler attached.
                    if (timerForSearching == null)
                    {
                        timerForSearching = new Timer();
                        timerForSearching.Interval = intervalForSearching;
                        timerForSearching.Enabled = true;
                        timerForSearching.Elapsed += new System.Timers.ElapsedEventHandler(_OnTimedEvent);
                    }
                    else if (timerForSearching.Enabled == false)
                    {
                        timerForSearching.Enabled = true;
                        timerForSearching.Interval = intervalForSearching;
                    }
                }
            }
        }

        public void DataGrid_ScrollChanged(object sender, ScrollChangedEventArgs e)
        {
            // The lock keeps TouchLineList, PreTouchLineList and the added and removed lists
            // consistent with each other.
            lock (TouchlineLock)
            {
                double ScrollBarPosition = e.VerticalOffset;
                PreTouchLineList.Clear();
                // The previous visible list is copied before TouchLineList is cleared, so the two
                // can be compared below.
                PreTouchLineList = new LinkedList<TlineListData>(TouchLineList);
                // The list is rebuilt on any vertical or viewport height change, and also on an
                // event with no change at all; a change that is only horizontal keeps the current
                // list.
                if (e.VerticalChange != 0 || e.ViewportHeightChange != 0 || (e.VerticalChange == 0 && e.ViewportHeightChange == 0 && e.ViewportWidthChange == 0 && e.HorizontalChange == 0))
                {
                    SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.Clear();
                    TouchLineList.Clear();
                    int Offset = Convert.ToInt32(e.VerticalOffset);
                    int ViewPort = Convert.ToInt32(e.ViewportHeight);
                    // The vertical offset and the viewport height are passed through start and end
                    // to DataGrid_SuscribeList, which refills the list.
                    start = Offset;
                    end = ViewPort;
                    IsMktColumnSort = true;
                    DataGrid_SuscribeList();
                    e.Handled = true;
                }
                var PreTouchLineList1 = PreTouchLineList.ToList();
                var TouchLineList2 = TouchLineList.ToList();
                // Scrips are compared by ScripCode and Instrument. Example: previous {A, B, C} and
                // current {B, C, D} give Removed {A} and Added {D}. When the list was not rebuilt,
                // both results are empty.
                RemovedScrips = (PreTouchLineList1).Where(c => !TouchLineList2.Any(s => (s.ScripCode == c.ScripCode) && (s.Instrument == c.Instrument))).ToList();
                AddedScrips = (TouchLineList2).Where(c => !PreTouchLineList1.Any(s => (s.ScripCode == c.ScripCode) && (s.Instrument == c.Instrument))).ToList();
                // A separate copy of the list is published.
                Touchline = TouchLineList.ToList();
            }
        }

        public void DataGrid_PreviewPageUpDown(object sender, KeyEventArgs e)
        {
            switch (e.Key)
            {
                case Key.PageUp:
                case Key.PageDown:
                    // Page keys are left unhandled so the grid does its own paging.
                    e.Handled = false;
                    MarketWatch objTouchLineWindow = System.Windows.Application.Current.Windows.OfType<Window>().Select(w => w.Content).OfType<MarketWatch>().FirstOrDefault();
                    List<MarketWatchModel> SelectedItemList = new List<MarketWatchModel>();
                    break;
                case Key.End:
                    {

                        break;
                    }
                case Key.Home:
                    {
                        break;
                    }
                case Key.Down:
                    {
                        if (ObjTouchlineDataCollection != null && ObjTouchlineDataCollection.Count > 0)
                        {
                            MarketWatch objMarketWatchWindow = System.Windows.Application.Current.Windows.OfType<Window>().Select(w => w.Content).OfType<MarketWatch>().FirstOrDefault();

                        }
                        break;
                    }
                // Up shares the default label, so Up and every key without its own case go to the
                // type-ahead search.
                case Key.Up:
                default:
                    {
                        DataGrid_SearchScrip(e);
                        break;
                    }
                // Right and Left do nothing in this method, with or without Control held.
                case Key.Right:
                    {
                        if (e.KeyboardDevice.Modifiers == ModifierKeys.Control)
                        {

                        }
                        break;
                    }
                case Key.Left:
                    {
                        if (e.KeyboardDevice.Modifiers == ModifierKeys.Control)
                        {

                        }
                        break;
                    }
            }
        }

        #endregion
    }
}

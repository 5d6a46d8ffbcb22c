/*
 * Builds the option chain window by loading the launchpad theme values and the user colour file
 * into static brushes on OptionChainModel and FutureChainModel. It then hands the future and
 * option DataGrids and the contract selector to a new OptionChainVM, styles the grid headers and
 * lines from those brushes, and fills the exchange list. After that, the view model does the work
 * through the combo box, key and double-click handlers wired here. Picking an exchange rebuilds
 * the market list, and picking a market resets the selector's instrument type and expiry. Closing
 * only hides the window, so the instance and its handlers stay alive.
 */
using CommonFrontEnd.ViewModel.OptionChainWindow;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.ComponentModel;
using System.Windows.Media;
using System.IO;
using MultiLegMW;
using CommonFrontEnd.Model.OptionChainWindow;

namespace CommonFrontEnd.View.Option_Chain
{
    /// <summary>
    /// Interaction logic for OptionChain.xaml
    /// </summary>
    public partial class OptionChain : Window
    {
        /// <summary>
        /// Created once per window in the constructor and also given this window, its grids and its
        /// contract selector, so its handlers can reach those controls directly.
        /// </summary>
        public OptionChainVM objOptionChainVM;
        private int exchangeid;
        private int marketid;

        public OptionChain()
        {
            // The theme globals are read first, because every brush built below takes its colour
            // channels from them.
            Common.LaunchpadThemeSetting.ReadColorSettingsInGlobalVars();
            Common.LaunchpadThemeSetting.ReadUserMWColorFile();

            InitializeComponent();

            // Display mode snaps glyphs to whole pixels, which keeps dense grid text sharp.
            System.Windows.Media.TextOptions.SetTextFormattingMode(this, System.Windows.Media.TextFormattingMode.Display);

            objOptionChainVM = new OptionChainVM();

            this.DataContext = objOptionChainVM;
            // Each int channel is cast to byte, which in the default unchecked context wraps
            // values outside 0 to 255 (256 becomes 0).
            objOptionChainVM.ThemeBrush = new SolidColorBrush(System.Windows.Media.Color.FromRgb((byte)Common.LaunchpadThemeSetting.gintMinorR, (byte)Common.LaunchpadThemeSetting.gintMinorG, (byte)Common.LaunchpadThemeSetting.gintMinorB));

            // This must run before the grid line and background assignments further down, because
            // they read the static model brushes that this method overwrites; when the colour file
            // is missing, those brushes keep whatever they already held.
            LoadUserSelectedColors();

            //WindowsThemeColor
            objOptionChainVM.ThemeBrushColor = System.Windows.Media.Color.FromRgb((byte)Common.LaunchpadThemeSetting.gintMinorR, (byte)Common.LaunchpadThemeSetting.gintMinorG, (byte)Common.LaunchpadThemeSetting.gintMinorB);
            objOptionChainVM.ThemeFontBrush = new SolidColorBrush(System.Windows.Media.Color.FromRgb((byte)Common.LaunchpadThemeSetting.gintFontR, (byte)Common.LaunchpadThemeSetting.gintFontG, (byte)Common.LaunchpadThemeSetting.gintFontB));
            objOptionChainVM.ThemeFontBrushColor = System.Windows.Media.Color.FromRgb((byte)Common.LaunchpadThemeSetting.gintFontR, (byte)Common.LaunchpadThemeSetting.gintFontG, (byte)Common.LaunchpadThemeSetting.gintFontB);

            //Remember to Bind Option Chain DataGrids
            objOptionChainVM.futDataGrid = futDataGrid;
            // The header and grid line code below reaches the grids through these view model
            // references.
            objOptionChainVM.optDataGrid = optDataGrid;

            // One header style shared by all columns: theme font colour on the theme background,
            // centred text, and a one-pixel right border in the major grade 1 colour that acts as
            // a column separator.
            Style headerStyle = new Style();
            headerStyle.Setters.Add(new Setter(DataGridColumnHeader.ForegroundProperty, objOptionChainVM.ThemeFontBrush));
            headerStyle.Setters.Add(new Setter(DataGridColumnHeader.BackgroundProperty, objOptionChainVM.ThemeBrush));
            headerStyle.Setters.Add(new Setter(DataGridColumnHeader.HorizontalContentAlignmentProperty, System.Windows.HorizontalAlignment.Center));
            headerStyle.Setters.Add(new Setter(DataGridColumnHeader.BorderBrushProperty, new SolidColorBrush(System.Windows.Media.Color.FromRgb((byte)Common.LaunchpadThemeSetting.gintMajorGrade1R, (byte)Common.LaunchpadThemeSetting.gintMajorGrade1G, (byte)Common.LaunchpadThemeSetting.gintMajorGrade1B))));
            headerStyle.Setters.Add(new Setter(DataGridColumnHeader.SeparatorVisibilityProperty, Visibility.Visible));
            headerStyle.Setters.Add(new Setter(DataGridColumnHeader.BorderThicknessProperty, new Thickness(0, 0, 1, 0)));

            // The same Style instance is assigned to every column; WPF seals a style once it is in
            // use, so it can be shared but not edited afterwards.
            for(int i=0;i<objOptionChainVM.dataGridFut.Columns.Count;i++)
            {
                objOptionChainVM.futDataGrid.Columns[i].HeaderStyle = headerStyle;
            }

            for (int i = 0; i < objOptionChainVM.dataGridOpt.Columns.Count; i++)
            {
                objOptionChainVM.dataGridOpt.Columns[i].HeaderStyle = headerStyle;
            }

            // Both grids take their lines from the FutureChainModel brushes, so the option grid
            // shares the future grid's line colour, while only the future grid gets the row
            // background from OptionChainModel.
            objOptionChainVM.futDataGrid.HorizontalGridLinesBrush = FutureChainModel.FutHorizontalGridLinesBrush;
            objOptionChainVM.futDataGrid.VerticalGridLinesBrush = FutureChainModel.FutVerticalGridLinesBrush;
            objOptionChainVM.optDataGrid.HorizontalGridLinesBrush = FutureChainModel.FutHorizontalGridLinesBrush;
            objOptionChainVM.optDataGrid.VerticalGridLinesBrush = FutureChainModel.FutVerticalGridLinesBrush;

            objOptionChainVM.futDataGrid.Background = OptionChainModel.TLineRowBgColor;

            this.SourceInitialized += new EventHandler(Win_SourceInitialized);
            try
            {

                string[] exchanges = OptionChainVM.getEXCHANGES();

                // A null exchange list leaves ListExchanges empty instead of failing.
                if (exchanges != null)
                {
                    for (int i = 0; i < exchanges.Length; i++)
                    {
                        // The NCM and NBM segment codes are kept out of the exchange list; every
                        // other code is added in the order returned.
                        if (exchanges[i] != BxConstants.EXCHANGE_CODE_SEGMENT_NCM && exchanges[i] != OMNet.EXCHANGE_CODE_SEGMENT_NBM)
                            objOptionChainVM.ListExchanges.Add(exchanges[i]);
                    }
                }
                exchanges = null;
               
                // This assignment must come before the selector's combo boxes are reached through
                // the view model on the following lines.
                objOptionChainVM.optionChainContractSelector = optionChainContractSelector;
                objOptionChainVM.OptionChainWindow = this;
                objOptionChainVM.optionChainContractSelector.cmbSymbol.SelectionChanged += new SelectionChangedEventHandler(objOptionChainVM.cmbSymbol_SelectionChanged);
                objOptionChainVM.optionChainContractSelector.cmbExpiryDate.SelectionChanged += new SelectionChangedEventHandler(objOptionChainVM.cmbExpiryDate_SelectionChanged);
                objOptionChainVM.optionChainContractSelector.cmbStrikePrice.SelectionChanged += new SelectionChangedEventHandler(objOptionChainVM.CmbStrikePrice_SelectionChanged);

                // Preselects the CM exchange code as the view model's exchange value.
                objOptionChainVM.bExchangeSelectedValue = BxConstants.EXCHANGE_CODE_CM;
                this.KeyDown += objOptionChainVM.OptionChainWindow_KeyDown;
                objOptionChainVM.dataGridFut.MouseDoubleClick += objOptionChainVM.DataGridDoubleClick_FutureChainNew;
                objOptionChainVM.dataGridOpt.MouseDoubleClick += objOptionChainVM.DataGridDoubleClick_OptionChainNew;
            }
            catch (Exception ex)
            {
                // Any failure while loading exchanges or wiring handlers is only logged, so the
                // window still opens, but the handlers after the failing step stay unattached.
                Infrastructure.Logger.WriteLog(Application.Current.FindResource("strOptionChainException").ToString() + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Reads only the first line of the user colour file, parses it with clsReadColors and
        /// copies its colours into static brushes, so the new colours are shared process-wide by
        /// everything using those model classes, not just this window.
        /// </summary>
        public void LoadUserSelectedColors()
        {
            // If the file is missing, the method returns and leaves every brush untouched.
            if (!File.Exists(Common.LaunchpadThemeSetting.gstruserMWColorFile))
                return;

            clsReadColors objRC = null;
            StreamReader objSR = null;
            try
            {

                objSR = new StreamReader(Common.LaunchpadThemeSetting.gstruserMWColorFile);
                string strData = objSR.ReadLine();

                // An empty file (null) or an empty first line also leaves all brushes unchanged.
                if (strData != null && strData != String.Empty)
                {
                    objRC = new clsReadColors(strData);



                    // The no-change fill background becomes the row background of both chains, and
                    // the grid foreground colours the quantity, rate and LTP text.
                    OptionChainModel.TLineRowBgColor = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.CellNochangeFillBGColor.A, objRC.CellNochangeFillBGColor.R, objRC.CellNochangeFillBGColor.G, objRC.CellNochangeFillBGColor.B));
                    OptionChainModel.FGColorQtyRateLTP = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.GridFGColor.A, objRC.GridFGColor.R, objRC.GridFGColor.G, objRC.GridFGColor.B));

                    FutureChainModel.TLineRowBgColor = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.CellNochangeFillBGColor.A, objRC.CellNochangeFillBGColor.R, objRC.CellNochangeFillBGColor.G, objRC.CellNochangeFillBGColor.B));
                    FutureChainModel.FGColorQtyRateLTP = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.GridFGColor.A, objRC.GridFGColor.R, objRC.GridFGColor.G, objRC.GridFGColor.B));
                    FutureChainModel.FGColorOtherColumn = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.GridFGColor.A, objRC.GridFGColor.R, objRC.GridFGColor.G, objRC.GridFGColor.B));
                    // Only the font family name is carried over; the size and style of the parsed
                    // font are not used.
                    OptionChainModel.GridFont = new System.Windows.Media.FontFamily(objRC.GridFont.FontFamily.Name);
                    // The grid line colour feeds both line brushes, which the constructor then
                    // puts on both grids.
                    FutureChainModel.FutHorizontalGridLinesBrush = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.GridLinesColor.A, objRC.GridLinesColor.R, objRC.GridLinesColor.G, objRC.GridLinesColor.B));
                    FutureChainModel.FutVerticalGridLinesBrush = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.GridLinesColor.A, objRC.GridLinesColor.R, objRC.GridLinesColor.G, objRC.GridLinesColor.B));

                    // Both touchline trend brushes get the same grid foreground colour; up and
                    // down differ here only in their flash fill and flash foreground brushes.
                    OptionChainModel.TouchlineUptrend = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.GridFGColor.A, objRC.GridFGColor.R, objRC.GridFGColor.G, objRC.GridFGColor.B));
                    OptionChainModel.TouchLineDowntrend = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.GridFGColor.A, objRC.GridFGColor.R, objRC.GridFGColor.G, objRC.GridFGColor.B));
                    OptionChainModel.UptrendFlash = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.CellUpFillBGColor.A, objRC.CellUpFillBGColor.R, objRC.CellUpFillBGColor.G, objRC.CellUpFillBGColor.B));
                    OptionChainModel.DowntrendFlash = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.CellDownFillBGColor.A, objRC.CellDownFillBGColor.R, objRC.CellDownFillBGColor.G, objRC.CellDownFillBGColor.B));
                    OptionChainModel.FGColorOtherColumn = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.GridFGColor.A, objRC.GridFGColor.R, objRC.GridFGColor.G, objRC.GridFGColor.B));
                    OptionChainModel.DowntrendFlashFG = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.CellDownFillFGColor.A, objRC.CellDownFillFGColor.R, objRC.CellDownFillFGColor.G, objRC.CellDownFillFGColor.B));

                    OptionChainModel.UptrendFlashFG = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.CellUpFillFGColor.A, objRC.CellUpFillFGColor.R, objRC.CellUpFillFGColor.G, objRC.CellUpFillFGColor.B));
                    OptionChainModel.NoChangeFlashFG = new SolidColorBrush(System.Windows.Media.Color.FromArgb(objRC.CellNochangeFillFGColor.A, objRC.CellNochangeFillFGColor.R, objRC.CellNochangeFillFGColor.G, objRC.CellNochangeFillFGColor.B));
                }
            }
            catch (Exception ex)
            {
                // A read or parse error stops the copying partway, so brushes assigned before the
                // error keep the new colours and later ones keep their old values.
                Infrastructure.Logger.WriteLog(Application.Current.FindResource("strMDOctailColorException").ToString() + ex.StackTrace + ex.Message);
            }
            finally
            {
                // The reader is closed on every path once it was opened, including after an
                // exception.
                if (objSR != null)
                    objSR.Close();
                objRC = null;
            }
        }

        public int ExchangeId
        {
            get
            {
                return exchangeid;
            }

            set
            {
                exchangeid = value;
            }
        }

        public int MarketId
        {
            get
            {
                return marketid;
            }

            set
            {
                marketid = value;
            }
        }

        #region Window OVERRIDES

        /// <summary>
        /// OnClose
        /// Overriding OnClosing Function of the Window class
        /// To Handle X close Button
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(CancelEventArgs e)
        {
            // Cancelling the close keeps this window object alive; it is hidden and removed from
            // the windows dictionary by its Name, and the owner, if any, is re-enabled and brought
            // to the front.
            base.OnClosing(e);
            e.Cancel = true;
            //We cannot close the window because linking window is opened for this window so we just hide it

            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            Common.CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            
        }
        #endregion


        /// <summary>
        /// CM and BM offer only the normal market, and any other exchange offers future, option and
        /// normal in that order. The market value is then set to the first entry, so CM selects
        /// NORMAL, while any other exchange selects FUTURE.
        /// </summary>
        private void cmbExchange_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            try
            {
                // SelectedItem may be null, so the null-conditional operator yields a null string
                // instead of throwing.
                var wpfSelectedItem = cmbExchange.SelectedItem?.ToString();

                if (wpfSelectedItem == BxConstants.EXCHANGE_CODE_CM || wpfSelectedItem == BxConstants.EXCHANGE_CODE_BM)
                {
                    objOptionChainVM.ListMarkets.Clear();
                    objOptionChainVM.ListMarkets.Add(BxConstants.MARKET_CODE_NORMAL);
                }
                else
                {
                    objOptionChainVM.ListMarkets.Clear();
                    objOptionChainVM.ListMarkets.Add(BxConstants.MARKET_CODE_FUTURE);
                    objOptionChainVM.ListMarkets.Add(BxConstants.MARKET_CODE_OPTION);
                    objOptionChainVM.ListMarkets.Add(BxConstants.MARKET_CODE_NORMAL);
                }
                objOptionChainVM.bExchangeSelectedValue = cmbExchange.SelectedItem?.ToString();
                // Index 0 always exists here, because both branches add at least one market.
                objOptionChainVM.bMarketSelectedValue = objOptionChainVM.ListMarkets[0].ToString();//MKT_NORMAL
            }
            catch (Exception ex)
            {
                Infrastructure.Logger.WriteLog(Application.Current.FindResource("strMVOnExchangeSelectionChanged").ToString() + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// getInstNames must run first to refill INSTType; the first instrument type and then the
        /// first expiry date are taken as the selection. An empty INSTType or EXPList, or a null
        /// first expiry, makes this throw, and the error is caught and logged without setting the
        /// later values.
        /// </summary>
        private void cmbMarket_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            try
            {
                //Call getInstNames to populate CBInstType with Distinct 
               
                objOptionChainVM.optionChainContractSelector.objDervControlVM.getInstNames();
                
                objOptionChainVM.optionChainContractSelector.objDervControlVM.InstNmChngd = objOptionChainVM.optionChainContractSelector.objDervControlVM.INSTType[0]?.ToString();

                objOptionChainVM.optionChainContractSelector.objDervControlVM.ExpDateSelected = objOptionChainVM.optionChainContractSelector.objDervControlVM.EXPList[0].ToString();
            }
            catch (Exception exp)
            {
                Infrastructure.Logger.WriteLog("Exception OptionChain::Dropdown_cmbExchange_DropDownClosed" + exp.StackTrace + exp.Message);
            }

        }

        /// <summary>
        /// Hooked to SourceInitialized, which WPF raises once the native window handle exists, so
        /// window-level changes have a handle to act on.
        /// </summary>
        private void Win_SourceInitialized(object sender, EventArgs e)
        {
            Common.WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
      
    }
}

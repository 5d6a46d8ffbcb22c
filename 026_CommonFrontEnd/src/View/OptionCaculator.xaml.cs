/*
 * Builds the option calculator window around the OptionCalculatorVM singleton and themes its
 * output grid from LaunchpadThemeSetting colours. The constructor stores theme brushes on the view
 * model, hands it the grid, then applies one shared header style and the future-chain grid line
 * brushes to the grid's columns. Cut, copy and paste are blocked by a command filter, and closing
 * only hides the window after saving its location and reactivating the owner.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Media;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.OptionChainWindow;
using CommonFrontEnd.ViewModel;
using static CommonFrontEnd.Common.CommonFunctions;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for OptionCaculator.xaml
    /// </summary>
    public partial class OptionCaculator : Window
    {
        /// <summary>
        /// Singleton view model: each new window overwrites the theme brushes and grid reference it
        /// holds.
        /// </summary>
        private OptionCalculatorVM oobj;
        public OptionCaculator()
        {
            InitializeComponent();
            oobj = OptionCalculatorVM.GETInstance;
            DataContext = oobj;

            Owner = Application.Current.MainWindow;
            // The (byte) casts keep only the low 8 bits in C#'s default unchecked context, so a
            // setting of 300 would give 44.
            oobj.ThemeBrush = new SolidColorBrush(Color.FromRgb((byte)LaunchpadThemeSetting.gintMinorR, (byte)LaunchpadThemeSetting.gintMinorG, (byte)LaunchpadThemeSetting.gintMinorB));
            oobj.ThemeBrushColor =Color.FromRgb((byte)LaunchpadThemeSetting.gintMinorR, (byte)LaunchpadThemeSetting.gintMinorG, (byte)LaunchpadThemeSetting.gintMinorB);
            oobj.ThemeFontBrush = new SolidColorBrush(Color.FromRgb((byte)LaunchpadThemeSetting.gintFontR, (byte)LaunchpadThemeSetting.gintFontG, (byte)LaunchpadThemeSetting.gintFontB));
            oobj.ThemeFontBrushColor = Color.FromRgb((byte)LaunchpadThemeSetting.gintFontR, (byte)LaunchpadThemeSetting.gintFontG, (byte)LaunchpadThemeSetting.gintFontB);
            Style customCellHeaderStyle = new Style();
            // The grid must be assigned to the view model before the loop below, which reaches the
            // columns through oobj.outputDataGrid.
            this.oobj.outputDataGrid = outputDataGrid;
            customCellHeaderStyle.Setters.Add(new Setter(DataGridColumnHeader.ForegroundProperty, oobj.ThemeFontBrush));
            customCellHeaderStyle.Setters.Add(new Setter(DataGridColumnHeader.BackgroundProperty, oobj.ThemeBrush));
            customCellHeaderStyle.Setters.Add(new Setter(DataGridColumnHeader.HorizontalContentAlignmentProperty, HorizontalAlignment.Center));
            customCellHeaderStyle.Setters.Add(new Setter(DataGridColumnHeader.BorderBrushProperty, new SolidColorBrush(Color.FromRgb((byte)LaunchpadThemeSetting.gintMajorGrade1R, (byte)LaunchpadThemeSetting.gintMajorGrade1G, (byte)LaunchpadThemeSetting.gintMajorGrade1B))));
            customCellHeaderStyle.Setters.Add(new Setter(DataGridColumnHeader.SeparatorVisibilityProperty, Visibility.Visible));
            // A right-only border draws a single divider between adjacent headers.
            customCellHeaderStyle.Setters.Add(new Setter(DataGridColumnHeader.BorderThicknessProperty, new Thickness(0, 0, 1, 0)));
            // Only columns present once InitializeComponent has run get the header style; columns
            // added later keep the default.
            for (int i = 0; i < oobj.outputDataGrid.Columns.Count; ++i)
            { 
                oobj.outputDataGrid.Columns[i].HeaderStyle = customCellHeaderStyle;
            }
            oobj.outputDataGrid.VerticalGridLinesBrush = FutureChainModel.FutVerticalGridLinesBrush;
            oobj.outputDataGrid.HorizontalGridLinesBrush = FutureChainModel.FutHorizontalGridLinesBrush;
            SourceInitialized += OptionCaculator_SourceInitialized;
        }

        private void CommandBinding_PreviewCanExecute(object sender, CanExecuteRoutedEventArgs e)
        {
            // Setting CanExecute to false and marking the event handled disables these clipboard
            // commands and stops further routing, so menus and shortcuts cannot run them.
            if (e.Command == ApplicationCommands.Cut || e.Command == ApplicationCommands.Copy || e.Command == ApplicationCommands.Paste)
            {
                e.CanExecute = false;
                e.Handled = true;
            }
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelled so the window is hidden and can be reopened with its grid styling intact.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
        }

        private void OptionCaculator_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowStyle(this);
        }
    }
}

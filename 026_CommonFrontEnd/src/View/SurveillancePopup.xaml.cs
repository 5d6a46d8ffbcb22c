/*
 * Displays a message in a centred popup with Yes and No buttons and records in YesNoClicked which
 * button ended it. Its view model is built from the message. The window registers itself through
 * AddInWindowsDict, and the static SurveillancePopupWindow holds the latest instance.
 */
namespace CommonFrontEnd.View
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.ViewModel;
    using System;
    using System.Windows;

    /// <summary>
    /// Interaction logic for SurveillancePopup.xaml
    /// </summary>
    public partial class SurveillancePopup : Window
    {
        private bool yesNoClicked;
        public static SurveillancePopup SurveillancePopupWindow;

        public SurveillancePopup(string strMessage, bool pblnOADefFocusNo)
        {
            this.InitializeComponent();
            this.WindowStartupLocation = System.Windows.WindowStartupLocation.CenterScreen;
            this.DataContext = new SurveillanceViewModel(strMessage);
            SourceInitialized += SettingSizeLocation;
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
            if (this != null)
            {
                SurveillancePopupWindow = this;
            }

            // The list starts scrolled to its end. Initial focus goes to No when pblnOADefFocusNo
            // is true and to Yes otherwise.
            this.ffListBox.ScrollToBottom();

            if (pblnOADefFocusNo)
                this.No.Focus();
            else
                this.Yes.Focus();
        }

        /// <summary>
        /// Stays false unless Yes was clicked. No, Esc or closing the window any other way all
        /// leave it false.
        /// </summary>
        public bool YesNoClicked
        {
            get { return yesNoClicked; }
            set { yesNoClicked = value; }
        }

        private void Yes_Click(object sender, RoutedEventArgs e)
        {
            this.YesNoClicked = true;
            this.Close();
        }

        private void No_Click(object sender, RoutedEventArgs e)
        {
            this.YesNoClicked = false;
            this.Close();
        }

        private void Esc_Click(object sender, RoutedEventArgs e)
        {
            this.YesNoClicked = false;
            this.Close();
        }

        private void SettingSizeLocation(object sender, EventArgs e)
        {
            WindowExtensions.SetSizeAndLocation(this);
        }
    }
}

/*
 * Provides a static click handler with the RoutedEventHandler signature for a tab close button.
 * Both that handler and the constructor have empty bodies.
 */
using System.Windows;

namespace CommonFrontEnd.View.UserControls
{
    public class TabCloseButton_VM
    {

        #region Constructor
        public TabCloseButton_VM()
        {
        }
        #endregion

        #region TabBtnClose_Click
        public static void TabBtnClose_Click(object sender, RoutedEventArgs e)
        {
        }
        #endregion
    }
}

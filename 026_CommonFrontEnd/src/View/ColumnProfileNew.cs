using System.Windows;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Column profile of a grid: the columns of one screen (ColumnProfileNewVM), ticked when shown,
    /// with their widths; saved to the server.
    /// </summary>
    public partial class ColumnProfileNew : Window
    {
        public ColumnProfileNewVM objColumnProfileNewVM;

        public ColumnProfileNew()
        {
            InitializeComponent();
            objColumnProfileNewVM = new ColumnProfileNewVM();
            objColumnProfileNewVM.grdColProfNew = grdColProfNew;
            DataContext = objColumnProfileNewVM;
        }

        /// <summary>The screen whose columns are shown: setting it loads the screen names and its columns.</summary>
        public int ScreenId
        {
            get { return objColumnProfileNewVM.mintScreenId; }
            set
            {
                objColumnProfileNewVM.mintScreenId = value;
                objColumnProfileNewVM.ReadScreenNames();
            }
        }

        private void Save_Click(object sender, RoutedEventArgs e)
        {
            objColumnProfileNewVM.OnSave();
            Close();
        }
    }
}

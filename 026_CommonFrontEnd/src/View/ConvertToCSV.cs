using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Converts the saved files to CSV.
    /// </summary>
    public partial class ConvertToCSV : System.Windows.Window
    {
        public ConvertToCSV()
        {
            InitializeComponent();
            DataContext = ConvertToCSVVM.GetInstance;
            FilesGrid.ItemsSource = ConvertToCSVVM.ExtStorage;
        }
    }
}

using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Institution;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for ParentInfoDetails.xaml
    /// </summary>
    public partial class ParentInfoDetails : Window
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ParentInfoDetails" /> class.
        /// </summary>
        public ParentInfoDetails()
        {
            InitializeComponent();
            DataContext = new ParentInfoDetailsVM();
            Owner = Application.Current.MainWindow;
            // The saved position is restored once the native window handle exists, before the
            // window is first shown.
            SourceInitialized += (sender, args) => this.RestoreWindowState();
        }
    }
}

using System.Windows;

namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// FileName.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class FileName : Window
    {
        public FileName()
        {
            InitializeComponent();
            // Every FileName window binds to the one shared FileNameVM instance, so text entered
            // persists across dialogs.
            DataContext = ViewModel.Profiling.FileNameVM.GetInstance;
        }
    }
}

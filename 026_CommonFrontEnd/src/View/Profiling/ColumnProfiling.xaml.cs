/*
 * Sets up the column-profiling view and binds it to the view model returned by
 * ColumnProfilingVM.GetInstance. After loading, it makes Cmb1 focusable. Pressing Space on the
 * column list flips the check mark of the selected item, but only when that item is enabled.
 */
using CommonFrontEnd.ViewModel.Profiling;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// ColumnProfiling.xaml 에 대한 상호 작용 논리
    /// </summary>
    public partial class ColumnProfiling : UserControl
    {
        public ColumnProfiling()
        {
            InitializeComponent();

            this.DataContext = ColumnProfilingVM.GetInstance;
        }

        private void UserControl_Loaded(object sender, RoutedEventArgs e)
        {
            //컨트롤 로드가 완료되면 활성화를 준다.
            Cmb1.Focusable = true;
        }

        private void LstColumn_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            ColumnProfilingVM vm = this.DataContext as ColumnProfilingVM;

            if (vm.MySelectedItem != null)
            {
                if (e.Key == Key.Space)
                {
                    if (vm.MySelectedItem.IsLstColumnEnabled)
                    {
                        vm.MySelectedItem.LstColumnIsChecked = !vm.MySelectedItem.LstColumnIsChecked;

                        // Marking the key handled keeps the list's own Space handling from also
                        // acting. A disabled or missing selection leaves the key unhandled.
                        e.Handled = true;
                    }
                }
            }
        }
    }
}

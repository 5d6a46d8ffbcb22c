using System.Windows.Controls;

namespace CommonFrontEnd.View.Modify
{
    /// <summary>
    /// FunctionKeys.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class FunctionKeys : UserControl
    {
        public FunctionKeys()
        {
            InitializeComponent();
            // Each panel builds its own 키코드 instance, so panels share no binding state.
            DataContext = new MemberModifyVM.키코드();
        }
    }
}

using System.Windows;

namespace CommonFrontEnd.Controls
{
    /// <summary>
    /// Label of the front end's forms; LabelText is the text it shows.
    /// </summary>
    public partial class LabelControl : System.Windows.Controls.Label
    {
        public static readonly DependencyProperty LabelTextProperty =
            DependencyProperty.Register(nameof(LabelText), typeof(string), typeof(LabelControl),
                new PropertyMetadata(null, (d, e) => ((LabelControl)d).Content = e.NewValue));

        public string LabelText
        {
            get => (string)GetValue(LabelTextProperty);
            set => SetValue(LabelTextProperty, value);
        }
    }
}

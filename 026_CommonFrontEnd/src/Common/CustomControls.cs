using System;
using System.Globalization;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Input;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Text box that runs DoubleClickCommand on a double click when AllowDoubleClick is set.
    /// </summary>
    public class CustomTextBox : TextBox
    {
        public static readonly DependencyProperty DoubleClickCommandProperty =
            DependencyProperty.Register(nameof(DoubleClickCommand), typeof(ICommand), typeof(CustomTextBox));

        public static readonly DependencyProperty AllowDoubleClickProperty =
            DependencyProperty.Register(nameof(AllowDoubleClick), typeof(bool), typeof(CustomTextBox));

        public ICommand DoubleClickCommand
        {
            get => (ICommand)GetValue(DoubleClickCommandProperty);
            set => SetValue(DoubleClickCommandProperty, value);
        }

        public bool AllowDoubleClick
        {
            get => (bool)GetValue(AllowDoubleClickProperty);
            set => SetValue(AllowDoubleClickProperty, value);
        }

        protected override void OnMouseDoubleClick(MouseButtonEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            if (AllowDoubleClick && DoubleClickCommand != null && DoubleClickCommand.CanExecute(Text))
                DoubleClickCommand.Execute(Text);
        }
    }

    public class CustomDatePicker : DatePicker
    {
    }

    public class CustomButton : Button
    {
    }

    /// <summary>
    /// Commands and converters that the screens' markup reaches through x:Static.
    /// </summary>
    public static class CommonProperty
    {
        /// <summary>Closes the active window (the close button of a window without a title bar).</summary>
        public static RelayCommand LoginCloseCommand { get; } =
            new RelayCommand(x => Application.Current.Windows.OfType<Window>().FirstOrDefault(w => w.IsActive)?.Close());

        public static IValueConverter DateTimeConverter { get; } = new DateTextConverter();

        /// <summary>Shows a date as dd/MM/yyyy and reads the typed text back as a date.</summary>
        private class DateTextConverter : IValueConverter
        {
            public object Convert(object value, Type targetType, object parameter, CultureInfo culture) =>
                DateTime.TryParse(value?.ToString(), out DateTime date) ? date.ToString("dd/MM/yyyy") : value;

            public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture) =>
                DateTime.TryParseExact(value?.ToString(), "dd/MM/yyyy", culture, DateTimeStyles.None, out DateTime date) ? date.ToString() : value;
        }
    }
}

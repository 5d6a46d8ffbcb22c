/*
 * Maps a bound boolean to a WPF Visibility with the sense reversed: true collapses the element and
 * false shows it.
 */
namespace CommonFrontEnd.Converters
{
    using System;
    using System.Globalization;
    using System.Windows;
    using System.Windows.Data;

    public class InvertedBoolToVisibilityConverter : IValueConverter
    {
        #region IValueConverter Members

        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            bool bValue = false;

            // Null or a non-boolean value leaves bValue false here, so such input makes the
            // element Visible, the opposite of BoolToVisibilityConverter.
            if( value is bool )
            {
                bValue = (bool)value;
            }
            else if( value is bool? )
            {
                bool? tmp = (bool?)value;
                bValue = tmp.HasValue ? tmp.Value : false;
            }

            return (bValue) ? Visibility.Collapsed : Visibility.Visible;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotImplementedException();
        }

        #endregion
    }
}

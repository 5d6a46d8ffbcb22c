/*
 * Negates a bound boolean in both directions of a WPF binding, so a two-way binding writes the
 * inverted value back.
 */
namespace CommonFrontEnd.Converters
{
    using System;
    using System.Globalization;
    using System.Windows;
    using System.Windows.Data;

    public class InvertedBooleanConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            bool bValue = false;

            // Null or a non-boolean counts as false, so it converts to true.
            if( value is bool )
            {
                bValue = (bool)value;
            }
            else if( value is bool? )
            {
                bool? tmp = (bool?)value;
                bValue = tmp.HasValue ? tmp.Value : false;
            }
            bool bConvertedValue = !bValue;
            return !bValue;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            // Negation undoes itself, so converting back is the same step.
            return Convert(value, targetType, parameter, culture);
        }
    }
}

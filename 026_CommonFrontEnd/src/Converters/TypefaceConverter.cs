namespace CommonFrontEnd.Converters
{
    using System;
    using System.Globalization;
    using System.Windows.Data;
    using System.Windows.Media;

    /// <summary>
    /// The font family of a typeface, for a font picker's items shown in their own font.
    /// </summary>
    public class TypefaceConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value is Typeface typeface)
                return typeface.FontFamily;
            if (value is FontFamily family)
                return family;
            return value == null ? null : new FontFamily(value.ToString());
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotImplementedException();
        }
    }
}

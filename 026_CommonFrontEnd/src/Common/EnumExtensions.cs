/*
 * Turns an enumeration value into display text by reflection, reading a Description attribute off
 * the field that carries the value's name.
 */
using System;
using System.ComponentModel;
using System.Linq;

namespace CommonFrontEnd.Common
{
    /// <summary>The text an enumeration value stands for: its Description, else its name.</summary>
    public static partial class EnumExtensions
    {
        public static string GetDescription(this Enum value)
        {
            var field = value.GetType().GetField(value.ToString());
            var description = field?.GetCustomAttributes(typeof(DescriptionAttribute), false).Cast<DescriptionAttribute>().FirstOrDefault();
            // A value with no field of that name, such as an undefined number, or a field without
            // a Description falls back to the value's name.
            return description?.Description ?? value.ToString();
        }

        public static string EnrichToString(this Enum value) => value.GetDescription();
    }
}

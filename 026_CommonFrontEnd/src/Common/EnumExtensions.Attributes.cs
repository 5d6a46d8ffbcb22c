using System;
using System.Linq;

namespace CommonFrontEnd.Common
{
    public static partial class EnumExtensions
    {
        /// <summary>The attribute of the given type set on an enumeration value, or null.</summary>
        public static T GetAttribute<T>(this Enum value) where T : Attribute
        {
            var field = value.GetType().GetField(value.ToString());
            return field?.GetCustomAttributes(typeof(T), false).Cast<T>().FirstOrDefault();
        }
    }
}

using System;
using System.Collections.ObjectModel;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The values of an enumeration as a list for the screens' combo boxes.
    /// </summary>
    public class EnumListItemCollection<T> : ObservableCollection<EnumListItem<T>> where T : struct
    {
        public EnumListItemCollection()
        {
            foreach (T value in Enum.GetValues(typeof(T)))
                Add(new EnumListItem<T>(value));
        }
    }

    /// <summary>
    /// One value of an enumeration with the text shown for it (its description, else its name).
    /// </summary>
    public class EnumListItem<T>
    {
        public EnumListItem(T value)
        {
            Value = value;
            DisplayValue = AttributeExtentions.GetEnumDescription(value as Enum);
        }

        public T Value { get; private set; }

        public string DisplayValue { get; private set; }

        public override string ToString()
        {
            return DisplayValue;
        }
    }
}

using System.Reflection;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>Copies one model's values onto another of its type (the clone of a parent instruction).</summary>
    internal static class StructCloneClass
    {
        /// <summary>Sets each public property of target that can be read and written to source's value.</summary>
        public static void CopyData<T>(T target, T source)
        {
            if (target == null || source == null) return;
            foreach (PropertyInfo property in typeof(T).GetProperties(BindingFlags.Public | BindingFlags.Instance))
            {
                if (property.CanRead && property.CanWrite && property.GetIndexParameters().Length == 0)
                    property.SetValue(target, property.GetValue(source));
            }
        }
    }
}

using System.Windows;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// A menu text in the user's language: the application's resources may hold it under the text itself;
    /// without such a resource the text is shown as written.
    /// </summary>
    public static class LocalizationExtensions
    {
        public static string GETPerformLocalization(this string text)
        {
            return Application.Current?.TryFindResource(text) as string ?? text;
        }
    }
}

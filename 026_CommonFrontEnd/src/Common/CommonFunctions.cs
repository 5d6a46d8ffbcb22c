namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Helpers shared by the screens, view models and processors.
    /// </summary>
    public static partial class CommonFunctions
    {
    }
}

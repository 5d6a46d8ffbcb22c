namespace Constant
{
    /// <summary>
    /// The names of the main window's themes: the name the theme menu hands on, which is also the
    /// name of the theme's file in the configuration folder.
    /// </summary>
    public static class ThemeConst
    {
        public const string Light_Blue = "Light_Blue";
        public const string Light__ple = "Light__ple";
    }
}

/*
 * Declares an empty internal class and MessageKeys, whose twelve public static strings each hold
 * their own name as value; for example, Key1 holds "Key1".
 */
namespace CommonFrontEnd.Internal
{
    internal class ControllerMarker
    {
    }

    internal class MessageKeys
    {
        public static string Key1 = "Key1";
        public static string Key2 = "Key2";
        public static string Key3 = "Key3";
        public static string Key4 = "Key4";
        public static string Key5 = "Key5";
        public static string Key6 = "Key6";
        public static string Key7 = "Key7";
        public static string Key8 = "Key8";
        public static string Key9 = "Key9";
        public static string Key10 = "Key10";
        public static string Key11 = "Key11";
        public static string Key12 = "Key12";
    }
}

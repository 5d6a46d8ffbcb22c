/*
 * Holds two strings; False is the text False, which equals bool.FalseString but is not a bool.
 */
namespace CommonFrontEnd.Model.Institution
{
    /// <summary>
    /// Constants of MainInstructionModel.
    /// </summary>
    public static class OARSConstants
    {
        public const string False = "False";
        public const string POSTCLOSE_1555 = "POSTCLOSE_1555";
    }
}

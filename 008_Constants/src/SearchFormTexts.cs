using Microsoft.VisualBasic.CompilerServices;

namespace Constants
{
    /// <summary>
    /// The texts that the user and profile searches (032 frmUserSearch, frmProfileSearch) name
    /// directly under this namespace: a standard module, so that Visual Basic reads its members
    /// as the namespace's own. RECORDSEPARATOR is RecordHelper's record delimiter.
    /// </summary>
    [StandardModule]
    public static class SearchFormTexts
    {
        public const string RECORDSEPARATOR = "~";
        public const string PERIOD = ".";
        public const string SEARCHCONST = "Search";
        public const string cnstFontFamilyName = "Microsoft Sans Serif";
        public const string cnstNO_OF_PROFILE_OBTAINED = "Profiles obtained: ";
        public const string cnstPROFILES_FOUND = " profiles found";
        public const string cnstDATA_SERVER_ERROR = "The data server could not be reached: ";
        public const string cnst_CHECK_CONNECTION = " Please check the connection.";
        public const string cnstSELECT_PROFILE_MSG = "Please select a profile.";
    }

    /// <summary>The font of the search forms' buttons and labels.</summary>
    public static class CurrentFont
    {
        public const string FONT_NAME = "Microsoft Sans Serif";
    }

    /// <summary>The Cancel button of the search forms.</summary>
    public static class CancelConstants
    {
        public const string CMDCANCEL = "cmdCancel";
        public const string CANCEL = "Cancel";
    }
}

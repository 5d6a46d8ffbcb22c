/*
 * Holds regex patterns: exactly ten ASCII digits for a mobile number, and two identical email
 * patterns that need text, an @, a label and a dot.
 */
namespace MarketWatch.ViewModel.OTP
{
    /// <summary>
    /// Constants of AdminOTPSendVM, MobileRegistrationVM.
    /// </summary>
    public static class MarketWatchIDs
    {
        public const string MobileNumberFormat = "^[0-9]{10}$";
        public const string EmailFormat = "^[\\w.+-]+@[\\w-]+\\.[\\w.-]+$";
        public const string EmailIdFormat = "^[\\w.+-]+@[\\w-]+\\.[\\w.-]+$";
    }
}

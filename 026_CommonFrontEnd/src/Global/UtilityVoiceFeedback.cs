/*
 * Shares one SpeechSynthesizer, created lazily on the first GetInstance access, beside a static
 * EnableVoiceFeedback switch that this class itself never reads.
 */
using System.Speech.Synthesis;

namespace CommonFrontEnd.Global
{
    public class UtilityVoiceFeedback
    {
        private static SpeechSynthesizer instance = null;
        public static bool EnableVoiceFeedback = false;

        public static SpeechSynthesizer GetInstance
        {
            get
            {
                if (instance == null)
                {
                    instance = new SpeechSynthesizer();
                }
                return instance;
            }
        }
    }
}

using System;
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model.ETIMessageStructure;
using Newtonsoft.Json;

namespace CommonFrontEnd.Processor.INST
{
    // The processor's flags read without their class name, and its log of the institution requests sent and replies received.
    public partial class INSTAuthenticationProcessor
    {
        public const string AUD_ACCEPT = "AUD_ACCEPT";
        public const string AUD_ACTIVE_INACTIVE = "AUD_ACTIVE_INACTIVE";
        public const string ADMIN_SELF_REGISTRATION = "ADMIN_SELF_REGISTRATION";

        private static readonly JsonSerializerSettings LogSettings = new JsonSerializerSettings { ReferenceLoopHandling = ReferenceLoopHandling.Ignore };

        /// <summary>Logs a message of the given type (MessageTypes) to the front end's day log.</summary>
        private static void GeneratetLogMessage(string message, string messageType, string logFileType)
        {
            CommonFunctions.LogMessage(logFileType + "|" + messageType + "|" + message);
        }

        /// <summary>Logs a message with the instruction, trader or position it concerns.</summary>
        internal static void GeneratetLogMessage(object model, string message, string messageType, string logFileType = nameof(LogFileType.INST))
        {
            GeneratetLogMessage(message + "|" + JsonConvert.SerializeObject(model, LogSettings), messageType, logFileType);
        }

        /// <summary>Shows the outcome of a dealer, trader or upload request to the user.</summary>
        private static void PopUpWindow(string message, string title, bool isInformation)
        {
            System.Windows.MessageBox.Show(message, title, System.Windows.MessageBoxButton.OK, isInformation ? System.Windows.MessageBoxImage.Information : System.Windows.MessageBoxImage.Warning);
        }

        /// <summary>The same, with the message's category (MessageConstants.Information).</summary>
        private static void PopUpWindow(string message, string title, string category)
        {
            PopUpWindow(message, title, category == MessageConstants.Information);
        }

        /// <summary>Logs an allocation request with the instruction it allocates.</summary>
        internal static void GenerateAllocationLogMessage(object model, string messageType, string message)
        {
            GeneratetLogMessage(model, message, messageType);
        }
    }
}

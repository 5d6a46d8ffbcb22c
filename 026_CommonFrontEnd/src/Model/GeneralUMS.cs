/*
 * Holds an info type, length and text, with the length kept apart from the text and not checked
 * against it.
 */
namespace CommonFrontEnd.Model
{
    public class GeneralUMS
    {

        private short _infoType;
        public short InfoType { get => _infoType; set => _infoType = value; }
        private short _infoLength;
        public short InfoLength { get => _infoLength; set => _infoLength = value; }
        private string _infoText;
        public string InfoText { get => _infoText; set => _infoText = value; }
    }
}

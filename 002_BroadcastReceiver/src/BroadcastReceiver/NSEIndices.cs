/*
 * Holds four strings: an ID, a name, a current value and a change value. The values are kept as
 * text rather than numbers, so any arithmetic or comparison needs parsing first. Nothing here
 * checks their format, and unset fields read as null.
 */
namespace BroadcastReceiver
{
    public class NSEIndices
    {
        private string indicesID;
        
        public string IndicesID
        {
            get { return indicesID; }
            set { indicesID = value; }
        }
        private string indicesName;
        public string IndicesName
        {
            get { return indicesName; }
            set { indicesName = value; }
        }
        private string indicesCurrentValue;
        public string IndicesCurrentValue
        {
            get { return indicesCurrentValue; }
            set { indicesCurrentValue = value; }
        }
        private string indicesChangeValue;
        public string IndicesChangeValue
        {
            get { return indicesChangeValue; }
            set { indicesChangeValue = value; }
        }
    }
}

/*
 * Pairs a compression type value with its name, both fixed at construction and exposed only
 * through read-only getters.
 */
namespace CommonFrontEnd.SocketConnection
{
    public class SocketCompressionTypes
    {
        private string mCompressionType;
        private string mCompressionTypeName;

        /// <summary>
        /// Stores both arguments unchanged, so null or empty strings are accepted; nothing checks
        /// them.
        /// </summary>
        public SocketCompressionTypes(string pCompressionType, string pCompressionTypeName)
        {
            mCompressionType = pCompressionType;
            mCompressionTypeName = pCompressionTypeName;
        }

        public string CompressionType
        {
            get { return mCompressionType; }
        }

        public string CompressionTypeName
        {
            get { return mCompressionTypeName; }
        }   
    }
}

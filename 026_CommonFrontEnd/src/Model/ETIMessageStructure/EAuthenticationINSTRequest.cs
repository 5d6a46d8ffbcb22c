/*
 * Carries the values a caller fills in for an authentication request: a password, a version
 * number, a heartbeat value, an application name and two IP strings, on top of what
 * EInstitutionInstructionBaseRequest supplies. Each property is a plain get and set over its own
 * field with no checks, so strings start as null and integers as zero until assigned.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAuthenticationINSTRequest : EInstitutionInstructionBaseRequest
    {
        private string _password;       /// Password
        public string Password
        {
            get { return _password; }
            set { _password = value; }
        }


        private int _versionNumber;     /// VersionNumber
        public int VersionNumber
        {
            get { return _versionNumber; }
            set { _versionNumber = value; }
        }


        private int _heartbeat;     /// Heartbeat
        public int Heartbeat
        {
            get { return _heartbeat; }
            set { _heartbeat = value; }
        }


        private string _appName;       /// AppName
        public string AppName
        {
            get { return _appName; }
            set { _appName = value; }
        }


        private string _ip1;       /// IP1
        public string IP1
        {
            get { return _ip1; }
            set { _ip1 = value; }
        }


        private string _ip2;       /// IP2
        public string IP2
        {
            get { return _ip2; }
            set { _ip2 = value; }
        }
    }
}

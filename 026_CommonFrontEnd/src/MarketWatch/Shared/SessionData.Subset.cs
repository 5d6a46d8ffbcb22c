// While the part builds as a subset (see CommonFrontEnd.csproj), this stands for SessionData.cs,
// whose setters reach view models outside the subset.
using System;

namespace MarketWatch.Shared
{
    /// <summary>
    /// The state of the login session: who is logged in, in which role, to which segments and
    /// servers, and the exchange's date and time.
    /// </summary>
    public class SessionData
    {
        private static SessionData _instance;

        public static SessionData GETInstance
        {
            get
            {
                if (_instance == null)
                    _instance = new SessionData();
                return _instance;
            }
        }

        /// <summary>
        /// Set when the client master file is moved to automatically (the CMF setting).
        /// </summary>
        public static bool IsMoveToCMFCheckedGlobal { get; set; }

        public uint MemberId { get; set; }

        public uint TraderId { get; set; }

        public uint RequestTraderId { get; set; }

        public int DealerId { get; set; }

        public int InstId { get; set; }

        public string InternalID { get; set; }

        public int EmpanelBrokerId { get; set; }

        public string Role { get; set; } = string.Empty;

        public string NewRole { get; set; } = string.Empty;

        public string ShortName { get; set; } = string.Empty;

        public string InstName { get; set; } = string.Empty;

        public string SebiRegNo { get; set; } = string.Empty;

        public string VersionNo { get; set; } = string.Empty;

        public string passwordreset { get; set; } = string.Empty;

        public string InstTraderPrevLogin { get; set; } = string.Empty;

        public DateTime TodaysDateTime { get; set; } = DateTime.Now;

        public ushort IsPeerConnected { get; set; }

        public int AutoInstRequestCount { get; set; }

        public int MaxMessageTag { get; set; }

        public bool IsLoggedIN { get; set; }

        public bool IsEqConnected { get; set; }

        public bool IsCurrConnected { get; set; }

        public bool IsCOMConnected { get; set; }

        public bool IsBOWLoggedIN { get; set; }

        public bool IsInstTerminal { get; set; }

        public bool IsZalvitroTerminal { get; set; }

        public bool IsINSTLoggedIN { get; set; }

        public bool IsInstLoginRequestSent { get; set; }

        public bool IsInstServerConnected { get; set; }

        public bool IsInstSocketConnected { get; set; }

        public bool IsInstConnectedAfterLogin { get; set; }

        public bool IsGraceLoggedIn { get; set; }

        public bool IsSelfRegistered { get; set; }

        public bool BrokerMasterUpload { get; set; }
    }
}

/*
 * Models a member-level position message as a header class and a detail class. The header extends
 * the order base reply with a record count, a reserved short and a list whose name pairs it with
 * the detail group class. The list is List<object>, so readers must cast each element back to
 * EMemLevelPosDetailUMSGrp, and a wrong type only fails at that cast. Both classes are plain
 * holders with no validation, and NoOfRecs is never checked against the list's Count.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EMemLevelPosUMS : EorderBaseReply
    {
        /// <summary>
        /// The record count is a short, so the largest value it can hold is 32767.
        /// </summary>
        private short noOfRecs;
        private short reservedField;
        /// <summary>
        /// Null until assigned, so callers must create the list before adding records or reading
        /// its Count.
        /// </summary>
        private List<object> _lstMemLevelPosDetailUMSGrp;

        public short NoOfRecs { get => noOfRecs; set => noOfRecs = value; }
        public short ReservedField { get => reservedField; set => reservedField = value; }
        public List<object> lstMemLevelPosDetailUMSGrp { get => _lstMemLevelPosDetailUMSGrp; set => _lstMemLevelPosDetailUMSGrp = value; }
    }

    /// <summary>
    /// One position alert row holding scrip code, alert type and percentage as ints, segment and
    /// product codes, client type, a member id, a split timestamp and message text.
    /// </summary>
    public class EMemLevelPosDetailUMSGrp
    {
        private int scripCode;
        private int alertType;
        /// <summary>
        /// Percentage is a whole int, and any scaling of it is left to the code that fills and
        /// reads it.
        /// </summary>
        private int percentage;
        private int filler1;
        private int filler2;
        private int reservedField;
        private int segType;
        private int filler3;
        private short prodType;
        private short filler4;
        private short filler5;
        private short clientType;
        /// <summary>
        /// The long and string fillers carry no meaning here and are stored and returned like any
        /// other property.
        /// </summary>
        private long filler7;
        private long filler8;
        private long filler9;
        /// <summary>
        /// The member id is a string rather than a number, so leading zeros or letters pass through
        /// unchanged.
        /// </summary>
        private string _chMemberId;
        private short filler10;
        private long filler11;
        /// <summary>
        /// The date and time parts are separate strings with no parsing or range check, so an
        /// invalid day such as "32" is stored as is.
        /// </summary>
        private string year;
        private string month;
        private string day;
        private string hour;
        private string minute;
        private string second;
        private string filler12;
        private string filler13;
        private string filler14;
        /// <summary>
        /// Message, CP code and client id are free text kept exactly as assigned.
        /// </summary>
        private string message;
        private string cpcode;
        private string filler15;
        private string clientId;

        public int ScripCode { get => scripCode; set => scripCode = value; }
        public int AlertType { get => alertType; set => alertType = value; }
        public int Percentage { get => percentage; set => percentage = value; }
        public int Filler1 { get => filler1; set => filler1 = value; }
        public int Filler2 { get => filler2; set => filler2 = value; }
        public int ReservedField { get => reservedField; set => reservedField = value; }
        public int SegType { get => segType; set => segType = value; }
        public int Filler3 { get => filler3; set => filler3 = value; }
        public short ProdType { get => prodType; set => prodType = value; }
        public short Filler4 { get => filler4; set => filler4 = value; }
        public short Filler5 { get => filler5; set => filler5 = value; }
        public short ClientType { get => clientType; set => clientType = value; }
        public long Filler7 { get => filler7; set => filler7 = value; }
        public long Filler8 { get => filler8; set => filler8 = value; }
        public long Filler9 { get => filler9; set => filler9 = value; }
        public string chMemberId { get => _chMemberId; set => _chMemberId = value; }
        public short Filler10 { get => filler10; set => filler10 = value; }
        public long Filler11 { get => filler11; set => filler11 = value; }
        public string Year { get => year; set => year = value; }
        public string Month { get => month; set => month = value; }
        public string Day { get => day; set => day = value; }
        public string Hour { get => hour; set => hour = value; }
        public string Minute { get => minute; set => minute = value; }
        public string Second { get => second; set => second = value; }
        public string Filler12 { get => filler12; set => filler12 = value; }
        public string Filler13 { get => filler13; set => filler13 = value; }
        public string Filler14 { get => filler14; set => filler14 = value; }
        public string Message { get => message; set => message = value; }
        public string Cpcode { get => cpcode; set => cpcode = value; }
        public string Filler15 { get => filler15; set => filler15 = value; }
        public string ClientId { get => clientId; set => clientId = value; }
    }
}

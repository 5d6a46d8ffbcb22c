/*
 * Models a capital information message as a header class and a detail class. The header holds a
 * message tag, record count, query type and alert type, plus a list whose name pairs it with the
 * detail class. That list is typed List<object>, so any value can be added, and readers must cast
 * each item back to ECapitalInfoUMSDet; a wrong type only fails at that cast. Both classes are
 * plain get/set pairs over private fields, with no validation and no logic linking one field to
 * another.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ECapitalInfoUMS
    {
        private uint msgTag;
        /// <summary>
        /// The record count is a short, so it holds at most 32767, and it is stored apart from the
        /// list rather than taken from its Count.
        /// </summary>
        private short noOfRecs;
        private short queryType;
        private short alertType;
        private short filler;
        /// <summary>
        /// Stays null until a caller assigns a list, so adding records or reading Count before that
        /// throws NullReferenceException.
        /// </summary>
        private List<object> _lstCapitalInfoUMSDet;

        public uint MsgTag { get => msgTag; set => msgTag = value; }
        public short NoOfRecs { get => noOfRecs; set => noOfRecs = value; }
        public short QueryType { get => queryType; set => queryType = value; }
        public short AlertType { get => alertType; set => alertType = value; }
        public short Filler { get => filler; set => filler = value; }
        public List<object> lstCapitalInfoUMSDet { get => _lstCapitalInfoUMSDet; set => _lstCapitalInfoUMSDet = value; }
    }

    /// <summary>
    /// One detail record made of collateral figures, status codes, classification strings and a
    /// split timestamp; every field defaults to zero or null until it is set.
    /// </summary>
    public class ECapitalInfoUMSDet
    {
        private int tmCode;
        private int instCode;
        /// <summary>
        /// Filler fields carry no meaning in this class; they are stored and returned like any
        /// other property.
        /// </summary>
        private int filler0;
        private int percentage;
        /// <summary>
        /// Total, utilized and unutilized collateral are independent longs, and nothing computes
        /// one from the others, so any relation between them holds only if whoever fills the record
        /// sets it.
        /// </summary>
        private long totalCollateral;
        private long utilizedCollateral;
        private long unutilizedCollateral;
        private long filler;
        private short filler1;
        /// <summary>
        /// Capitalstatus and CapitalStatusNew are kept side by side, and neither overrides the
        /// other here.
        /// </summary>
        private short capitalstatus;
        private short capitalStatusNew;
        private short clientType;
        private short filler3;
        private short filler4;
        private short filler5;
        private short filler6;
        /// <summary>
        /// Segment type, RRM status, status, flag and product type are raw strings with no length
        /// or value checks.
        /// </summary>
        private string segmentType;
        private string rRMStatus;
        private string status;
        private string flag;
        private string productType;
        /// <summary>
        /// The timestamp is split into year, month, day, hour, min and sec strings; nothing here
        /// parses them, so a DateTime must be built and validated by the caller.
        /// </summary>
        private string year;
        private string month;
        private string day;
        private string hour;
        private string min;
        private string sec;
        private string filler7;
        private string message;
        /// <summary>
        /// The CP code and client id are kept exactly as assigned, with no trimming or checks.
        /// </summary>
        private string cPCode;
        private string clientID;
        private string filler8;

        public int TMCode { get => tmCode; set => tmCode = value; }
        public int InstCode { get => instCode; set => instCode = value; }
        public int Filler0 { get => filler0; set => filler0 = value; }
        public int Percentage { get => percentage; set => percentage = value; }
        public long TotalCollateral { get => totalCollateral; set => totalCollateral = value; }
        public long UtilizedCollateral { get => utilizedCollateral; set => utilizedCollateral = value; }
        public long UnutilizedCollateral { get => unutilizedCollateral; set => unutilizedCollateral = value; }
        public long Filler { get => filler; set => filler = value; }
        public short Filler1 { get => filler1; set => filler1 = value; }
        public short Capitalstatus { get => capitalstatus; set => capitalstatus = value; }
        public short CapitalStatusNew { get => capitalStatusNew; set => capitalStatusNew = value; }
        public short ClientType { get => clientType; set => clientType = value; }
        public short Filler3 { get => filler3; set => filler3 = value; }
        public short Filler4 { get => filler4; set => filler4 = value; }
        public short Filler5 { get => filler5; set => filler5 = value; }
        public short Filler6 { get => filler6; set => filler6 = value; }
        public string SegmentType { get => segmentType; set => segmentType = value; }
        public string RRMStatus { get => rRMStatus; set => rRMStatus = value; }
        public string Status { get => status; set => status = value; }
        public string Flag { get => flag; set => flag = value; }
        public string ProductType { get => productType; set => productType = value; }
        public string Year { get => year; set => year = value; }
        public string Month { get => month; set => month = value; }
        public string Day { get => day; set => day = value; }
        public string Hour { get => hour; set => hour = value; }
        public string Min { get => min; set => min = value; }
        public string Sec { get => sec; set => sec = value; }
        public string Filler7 { get => filler7; set => filler7 = value; }
        public string Message { get => message; set => message = value; }
        public string CPCode { get => cPCode; set => cPCode = value; }
        public string ClientID { get => clientID; set => clientID = value; }
        public string Filler8 { get => filler8; set => filler8 = value; }
    }
}

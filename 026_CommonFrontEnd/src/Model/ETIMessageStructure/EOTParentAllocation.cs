/*
 * Holds the fields of the requests, replies and repeated records for parent and split instruction
 * allocation, as plain mutable objects. Every property reads or writes its own private field, with
 * no validation, conversion or cross-field check. Any consistency between values, such as a record
 * count and a list, is left to the code that fills these objects. The request types derive from
 * EInstitutionInstructionBaseRequest and the reply types from EInstitutionInstructionBaseReply,
 * inheriting their members. EInstitutePersonalDownloadParentInstructionAllocation has no base
 * class.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// Allocation request carrying one parent/split ID pair plus allocation details. Numeric fields
    /// start at 0 and strings at null until assigned, so an unset number cannot be told apart from
    /// an explicit zero.
    /// </summary>
    public class EOTParentAllocationRequest : EInstitutionInstructionBaseRequest
    {
        /// <summary>
        /// Stored as a short, so the largest count it can hold is 32767. This class holds no list,
        /// so the value is not tied to any collection here.
        /// </summary>
        short _noOfRecords;

        public short NoOfRecords
        {
            get { return _noOfRecords; }
            set { _noOfRecords = value; }
        }

        /// <summary>
        /// Kept as a short code rather than a bool, and the values it may take are not checked
        /// here.
        /// </summary>
        short _deleteorNot;

        public short DeleteorNot
        {
            get { return _deleteorNot; }
            set { _deleteorNot = value; }
        }

        /// <summary>
        /// The split and parent IDs are independent ints, and setting one neither changes nor
        /// validates the other.
        /// </summary>
        int _splitInstructionID;

        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }


        int _parentInstructionID;

        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }


        int _boltMember;

        public int BoltMember
        {
            get { return _boltMember; }
            set { _boltMember = value; }
        }


        int _boltTrader;

        public int BoltTrader
        {
            get { return _boltTrader; }
            set { _boltTrader = value; }
        }

        /// <summary>
        /// AUDFlag and charFiller are unrestricted strings. Any length or allowed-value rule must
        /// be applied by whoever fills or reads them.
        /// </summary>
        string _audFlag;

        public string AUDFlag
        {
            get { return _audFlag; }
            set { _audFlag = value; }
        }

        string _charFiller;

        public string charFiller
        {
            get { return _charFiller; }
            set { _charFiller = value; }
        }

        /// <summary>
        /// AllocatedQuantity is a long, wider than the int IDs, so a quantity such as 3,000,000,000
        /// fits where an int would overflow past 2,147,483,647.
        /// </summary>
        long _allocatedQuantity;
        public long AllocatedQuantity
        {
            get { return _allocatedQuantity; }
            set { _allocatedQuantity = value; }
        }

        string _schemeName;
        public string SchemeName
        {
            get { return _schemeName; }
            set { _schemeName = value; }
        }


         /// <summary>
         /// The four numbered fillers (int, short, long, string) are carried like any other value,
         /// and nothing in this class reads or sets them.
         /// </summary>
         int _intFiller1;
       public int IntFiller1
        {
            get { return _intFiller1; }
            set { _intFiller1 = value; }
        }


        short _shortFiller1;
        public short ShortFiller1
        {
            get { return _shortFiller1; }
            set { _shortFiller1 = value; }
        }


         long _longFiller1;
        public long LongFiller1
        {
            get { return _longFiller1; }
            set { _longFiller1 = value; }
        }


         string _charFiller1;
        public string charFiller1
        {
            get { return _charFiller1; }
            set { _charFiller1 = value; }
        }
    }

    /// <summary>
    /// Reply holding ReplyCode, ReplyText and InstructionTimeStamp plus the same four numbered
    /// fillers. The timestamp is a string, so it is not parsed or checked as a date here.
    /// </summary>
    public class EOTParentAllocationResponse : EInstitutionInstructionBaseReply
    {
        int _replyCode;

        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        string _instructionTimeStamp;
        
        public string InstructionTimeStamp
        {
            get { return _instructionTimeStamp; }
            set { _instructionTimeStamp = value; }
        }

        string _replyText;
        
        public string ReplyText
        {
            get { return _replyText; }
            set { _replyText = value; }
        }

        int _intFiller1;
       public int IntFiller1
        {
            get { return _intFiller1; }
            set { _intFiller1 = value; }
        }

        short _shortFiller1;
        public short ShortFiller1
        {
            get { return _shortFiller1; }
            set { _shortFiller1 = value; }
        }


        long _longFiller1;
        public long LongFiller1
        {
            get { return _longFiller1; }
            set { _longFiller1 = value; }
        }

        string _charFiller1;
        public string charFiller1
        {
            get { return _charFiller1; }
            set { _charFiller1 = value; }
        }
    }

    /// <summary>
    /// Download request keyed by ParentInstructionID and SplitInstructionID. Its Filler1 is an int
    /// and Filler2 a short, whereas EOtherTerminalOrderPDResponse declares Filler1 and Filler2 as
    /// strings.
    /// </summary>
    public class EInstitutePersonalDownloadParentAllocationRequest : EInstitutionInstructionBaseRequest
    {
        int _parentInstructionID;

        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }

        int _splitInstructionID;

        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }


        int _filler1;
        public int Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }

        short _filler2;

        public short Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }
    }

    /// <summary>
    /// Download reply with the same ReplyCode, InstructionTimeStamp and ReplyText as
    /// EOTParentAllocationResponse, but without its numbered fillers.
    /// </summary>
    public class EInstitutePersonalDownloadParentAllocationResponse : EInstitutionInstructionBaseReply
    {
        int _replyCode;

        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        string _instructionTimeStamp;
        
        
        public string InstructionTimeStamp
        {
            get { return _instructionTimeStamp; }
            set { _instructionTimeStamp = value; }
        }

        string _replyText;
        
        
        public string ReplyText
        {
            get { return _replyText; }
            set { _replyText = value; }
        }

    }


    /// <summary>
    /// Reply carrying a list of allocation records. ParentAllocationList starts as null, so readers
    /// must handle null as well as an empty list. NoOfRecords is a separate value that assigning
    /// the list does not update.
    /// </summary>
    public class ParentInstructionAllocationDetailsUMS : EInstitutionInstructionBaseReply
    {
        short _noOfRecords;
        
        public short NoOfRecords
        {
            get { return _noOfRecords; }
            set { _noOfRecords = value; }
        }

        short _filler;
        
        public short Filler
        {
            get { return _filler; }
            set { _filler = value; }
        }


        /// <summary>
        /// Typed List&lt;object&gt;, so the compiler accepts any element type. Each element must be
        /// cast by the consumer, and a wrong type only fails at that cast.
        /// </summary>
        List<object> _parentAllocationList;
        
        
        public List<object> ParentAllocationList
        {
            get { return _parentAllocationList; }
            set { _parentAllocationList = value; }
        }
    }

    /// <summary>
    /// One allocation record that inherits none of the base request or reply members. It has every
    /// field of EOTParentAllocationRequest except NoOfRecords and DeleteorNot, and adds InstMember,
    /// InstTrader and InstructionTimeStamp.
    /// </summary>
    public class EInstitutePersonalDownloadParentInstructionAllocation
    {
        int _splitInstructionID;

        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }

        int _parentInstructionID;

        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }


        int _instMember;

        public int InstMember
        {
            get { return _instMember; }
            set { _instMember = value; }
        }


        int _instTrader;

        public int InstTrader
        {
            get { return _instTrader; }
            set { _instTrader = value; }
        }


        int _boltMember;

        public int BoltMember
        {
            get { return _boltMember; }
            set { _boltMember = value; }
        }


        int _boltTrader;

        public int BoltTrader
        {
            get { return _boltTrader; }
            set { _boltTrader = value; }
        }

        string _audFlag;

        public string AUDFlag
        {
            get { return _audFlag; }
            set { _audFlag = value; }
        }

        string _charFiller;

        public string charFiller
        {
            get { return _charFiller; }
            set { _charFiller = value; }
        }

        long _allocatedQuantity;
        public long AllocatedQuantity
        {
            get { return _allocatedQuantity; }
            set { _allocatedQuantity = value; }
        }

        string _schemeName;
        public string SchemeName
        {
            get { return _schemeName; }
            set { _schemeName = value; }
        }


        int _intFiller1;
        public int IntFiller1
        {
            get { return _intFiller1; }
            set { _intFiller1 = value; }
        }


        short _shortFiller1;
        public short ShortFiller1
        {
            get { return _shortFiller1; }
            set { _shortFiller1 = value; }
        }


        long _longFiller1;
        public long LongFiller1
        {
            get { return _longFiller1; }
            set { _longFiller1 = value; }
        }


        string _charFiller1;
        public string charFiller1
        {
            get { return _charFiller1; }
            set { _charFiller1 = value; }
        }

        /// <summary>
        /// Timestamp kept as a string, as in the reply classes, so no date parsing or time-zone
        /// handling happens here.
        /// </summary>
        string _instructionTimeStamp;
        
        public string InstructionTimeStamp
        {
            get { return _instructionTimeStamp; }
            set { _instructionTimeStamp = value; }
        }
    }
}

/*
 * Defines the shapes exchanged for odd-lot order work: updating and deleting buy and sell orders,
 * grabbing an odd lot on either side, and querying. It also defines the reply to adding a sell
 * order, an end-of-download marker and a best-odd-lot message with its row type. Each class is a
 * set of get/set properties over private fields with no validation, defaults or logic, so numbers
 * start at 0 and strings and lists at null. Requests mostly derive from EorderBaseRequest and
 * carry a scrip code, a message tag and order details. Replies mostly derive from EorderBaseReply
 * and carry the tag, a reply code and text, and often a transaction id plus a date and time split
 * into string parts.
 */
using System.Collections.Generic;
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// Reply to adding an odd-lot sell order. Its members match the update and delete replies,
    /// except that the code property is named ReplyCode rather than ReplyCode_s. Code that reads
    /// reply codes by property name must therefore treat this class separately.
    /// </summary>
    public class EAddOddSellOrderReply : EorderBaseReply
    {
        private int _MsgTag;

        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

        private short _ReplyCode;

        public short ReplyCode
        {
            get
            {
                return _ReplyCode;
            }

            set
            {
                _ReplyCode = value;
            }
        }

        private short _RateDiff;

        /// <summary>
        /// A short, so it holds only -32,768 to 32,767; the value is stored exactly as assigned.
        /// </summary>
        public short RateDiff_s
        {
            get
            {
                return _RateDiff;
            }

            set
            {
                _RateDiff = value;
            }
        }

    private long _TransactionId;

        public long TransactionId_l
        {
            get
            {
                return _TransactionId;
            }

            set
            {
                _TransactionId = value;
            }
        }

        private string _Day;

    /// <summary>
    /// The date is split over the Day_c, Month_c and Year_c strings, and the time over Hour_c,
    /// Minute_c and Second_c, each stored as given. Building a DateTime means parsing all six, and
    /// any of them may be null if never set.
    /// </summary>
    public string Day_c
        {
            get
            {
                return _Day;
            }

            set
            {
                _Day = value;
            }
        }

        private string _Month;

        public string Month_c
        {
            get
            {
                return _Month;
            }

            set
            {
                _Month = value;
            }
        }

        private string _Year;

    public string Year_c
        {
            get
            {
                return _Year;
            }

            set
            {
                _Year = value;
            }
        }

        private string _Hour;

        public string Hour_c
        {
            get
            {
                return _Hour;
            }

            set
            {
                _Hour = value;
            }
        }

        private string _Minute;

      
        public string Minute_c
        {
            get
            {
                return _Minute;
            }

            set
            {
                _Minute = value;
            }
        }

        private string _Second;



    public string Second_c
        {
            get
            {
                return _Second;
            }

            set
            {
                _Second = value;
            }
        }

        private string _ReplyText;

        /// <summary>
        /// No length limit or trimming is applied, so any padding in the text stays until a reader
        /// trims it.
        /// </summary>
        public string ReplyText_ca
        {
            get
            {
                return _ReplyText;
            }

            set
            {
                _ReplyText = value;
            }
        }
    }

    /// <summary>
    /// Request to change an odd-lot buy order. Every order field is a separate property with no
    /// marker for an unassigned value, so a field left unset reads 0 or null, the same as a real
    /// zero or empty value.
    /// </summary>
    public class EUpdateOddBuyOrderRequest : EorderBaseRequest
    {
        private int _ScripCode;

        public int ScripCode_l
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
            }
        }
        private int _MsgTag;

        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }
        private int _Qty;


        /// <summary>
        /// Qty_l and MinQty_l are independent ints with no check between them, so Qty_l 50 with
        /// MinQty_l 80 is stored as is.
        /// </summary>
        public int Qty_l
        {
            get
            {
                return _Qty;
            }

            set
            {
                _Qty = value;
            }
        }


        private int _AvailableQty;
       
    /// <summary>
    /// Set by the caller like every other field and not derived from Qty_l here, so Qty_l 100 with
    /// AvailableQty_l 0 is kept as given.
    /// </summary>
    public int AvailableQty_l
        {
            get
            {
                return _AvailableQty;
            }

            set
            {
                _AvailableQty = value;
            }
        }

        private int _Rate;

        public int Rate_l
        {
            get
            {
                return _Rate;
            }

            set
            {
                _Rate = value;
            }
        }


        private long _OrderId;

        /// <summary>
        /// OrderId_l is long while ScripCode_l and Rate_l are int. An order id above 2,147,483,647
        /// fits here but would not survive being copied into an int.
        /// </summary>
        public long OrderId_l
        {
            get
            {
                return _OrderId;
            }

            set
            {
                _OrderId = value;
            }
        }
        private string _ClientId;

        /// <summary>
        /// ClientId_ca and CPCode_ca are strings with no length or format check, so null and empty
        /// are both accepted.
        /// </summary>
        public string ClientId_ca
        {
            get
            {
                return _ClientId;
            }

            set
            {
                _ClientId = value;
            }
        }

        private short _Retention;

        /// <summary>
        /// Retention_s and CAClass_s are shorts taken as given; this class keeps no set of allowed
        /// values for them.
        /// </summary>
        public short Retention_s
        {
            get
            {
                return _Retention;
            }

            set
            {
                _Retention = value;
            }
        }

        private int _MinQty;

        public int MinQty_l
        {
            get
            {
                return _MinQty;
            }

            set
            {
                _MinQty = value;
            }
        }

        private int _CustCode;

        /// <summary>
        /// CustCode_l is an int and ClientId_ca a string; they sit side by side and are never
        /// checked against each other.
        /// </summary>
        public int CustCode_l
        {
            get
            {
                return _CustCode;
            }

            set
            {
                _CustCode = value;
            }
        }

        private short _CAClass;

        public short CAClass_s
        {
            get
            {
                return _CAClass;
            }

            set
            {
                _CAClass = value;
            }
        }

        private long _LocationId;

        /// <summary>
        /// A long, the same type as OrderId_l despite the different suffix.
        /// </summary>
        public long LocationId_ll
        {
            get
            {
                return _LocationId;
            }

            set
            {
                _LocationId = value;
            }
        }

        private string _CPCode;

        public string CPCode_ca
        {
            get
            {
                return _CPCode;
            }

            set
            {
                _CPCode = value;
            }
        }
    }

    /// <summary>
    /// Reply to an odd-lot buy update, with the same member names and types as the sell-update and
    /// delete replies. ReplyCode_s here is a short.
    /// </summary>
    public class EUpdateOddBuyOrderReply : EorderBaseReply
    {
        private int _MsgTag;

        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

        private short _ReplyCode;

    public short ReplyCode_s
        {
            get
            {
                return _ReplyCode;
            }

            set
            {
                _ReplyCode = value;
            }
        }

        private short _RateDiff;

        public short RateDiff_s
        {
            get
            {
                return _RateDiff;
            }

            set
            {
                _RateDiff = value;
            }
        }

 private long _TransactionId;


     public long TransactionId_l
        {
            get
            {
                return _TransactionId;
            }

            set
            {
                _TransactionId = value;
            }
        }

 private string _Day;


        public string Day_c
        {
            get
            {
                return _Day;
            }

            set
            {
                _Day = value;
            }
        }

  private string _Month;

        public string Month_c
        {
            get
            {
                return _Month;
            }

            set
            {
                _Month = value;
            }
        }
  private string _Year;


    public string Year_c
        {
            get
            {
                return _Year;
            }

            set
            {
                _Year = value;
            }
        }

      private string _Hour;

        public string Hour_c
        {
            get
            {
                return _Hour;
            }

            set
            {
                _Hour = value;
            }
        }

 private string _Minute;


        public string Minute_c
        {
            get
            {
                return _Minute;
            }

            set
            {
                _Minute = value;
            }
        }

 private string _Second;

        public string Second_c
        {
            get
            {
                return _Second;
            }

            set
            {
                _Second = value;
            }
        }

 private string _ReplyText;

     public string ReplyText_ca
        {
            get
            {
                return _ReplyText;
            }

            set
            {
                _ReplyText = value;
            }
        }
    }

    /// <summary>
    /// Same members, names and types as EUpdateOddBuyOrderRequest, so filling code can set either
    /// field for field. They are separate types, so neither converts to the other without copying.
    /// </summary>
    public class EUpdateOddSellOrderRequest : EorderBaseRequest
    {
        private int _ScripCode;

        public int ScripCode_l
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
            }
        }

        private int _MsgTag;

    public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }
        private int _Qty;



    public int Qty_l
        {
            get
            {
                return _Qty;
            }

            set
            {
                _Qty = value;
            }
        }

        private int _AvailableQty;

    public int AvailableQty_l
        {
            get
            {
                return _AvailableQty;
            }

            set
            {
                _AvailableQty = value;
            }
        }
        private int _Rate;


        public int Rate_l
        {
            get
            {
                return _Rate;
            }

            set
            {
                _Rate = value;
            }
        }

        private long _OrderId;


   public long OrderId_l
        {
            get
            {
                return _OrderId;
            }

            set
            {
                _OrderId = value;
            }
        }


        private string _ClientId;

        public string ClientId_ca
        {
            get
            {
                return _ClientId;
            }

            set
            {
                _ClientId = value;
            }
        }

        private short _Retention;

    public short Retention_s
        {
            get
            {
                return _Retention;
            }

            set
            {
                _Retention = value;
            }
        }

        private int _MinQty;



        public int MinQty_l
        {
            get
            {
                return _MinQty;
            }

            set
            {
                _MinQty = value;
            }
        }

        private int _CustCode;

        public int CustCode_l
        {
            get
            {
                return _CustCode;
            }

            set
            {
                _CustCode = value;
            }
        }

        private short _CAClass;

    public short CAClass_s
        {
            get
            {
                return _CAClass;
            }

            set
            {
                _CAClass = value;
            }
        }

        private long _LocationId;


    public long LocationId_ll
        {
            get
            {
                return _LocationId;
            }

            set
            {
                _LocationId = value;
            }
        }

        private string _CPCode;


        public string CPCode_ca
        {
            get
            {
                return _CPCode;
            }

            set
            {
                _CPCode = value;
            }
        }
    }

    /// <summary>
    /// Reply to an odd-lot sell update, member for member the same as EUpdateOddBuyOrderReply.
    /// </summary>
    public class EUpdateOddSellOrderReply : EorderBaseReply
    {
        private int _MsgTag;


        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

        private short _ReplyCode;

    public short ReplyCode_s
        {
            get
            {
                return _ReplyCode;
            }

            set
            {
                _ReplyCode = value;
            }
        }

        private short _RateDiff;

        public short RateDiff_s
        {
            get
            {
                return _RateDiff;
            }

            set
            {
                _RateDiff = value;
            }
        }

        private long _TransactionId;

   public long TransactionId_l
        {
            get
            {
                return _TransactionId;
            }

            set
            {
                _TransactionId = value;
            }
        }

        private string _Day;

        public string Day_c
        {
            get
            {
                return _Day;
            }

            set
            {
                _Day = value;
            }
        }

        private string _Month;

    public string Month_c
        {
            get
            {
                return _Month;
            }

            set
            {
                _Month = value;
            }
        }

    private string _Year;


        public string Year_c
        {
            get
            {
                return _Year;
            }

            set
            {
                _Year = value;
            }
        }

    private string _Hour;
       

     public string Hour_c
        {
            get
            {
                return _Hour;
            }

            set
            {
                _Hour = value;
            }
        }


   private string _Minute;

    public string Minute_c
        {
            get
            {
                return _Minute;
            }

            set
            {
                _Minute = value;
            }
        }

   private string _Second;
       

     public string Second_c
        {
            get
            {
                return _Second;
            }

            set
            {
                _Second = value;
            }
        }

    private string _ReplyText;


        public string ReplyText_ca
        {
            get
            {
                return _ReplyText;
            }

            set
            {
                _ReplyText = value;
            }
        }
    }

    /// <summary>
    /// Deletion carries only the scrip, the message tag and TransactionId_l; none of the update
    /// request's order details are present.
    /// </summary>
    public class EDeleteOddBuyOrderRequest : EorderBaseRequest
    {
        private int _ScripCode;

  public int ScripCode_l
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
            }
        }

        private int _MsgTag;

        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

        private long _TransactionId;

        /// <summary>
        /// Same type (long) as the TransactionId_l on the reply classes, so a value read from a
        /// reply copies across with no conversion.
        /// </summary>
        public long TransactionId_l
        {
            get
            {
                return _TransactionId;
            }

            set
            {
                _TransactionId = value;
            }
        }
    }

    /// <summary>
    /// Reply to an odd-lot buy delete, with members matching the update replies.
    /// </summary>
    public class EDeleteOddBuyOrderReply : EorderBaseReply
    {
        private int _MsgTag;


        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

        private short _ReplyCode;

    public short ReplyCode_s
        {
            get
            {
                return _ReplyCode;
            }

            set
            {
                _ReplyCode = value;
            }
        }

  private short _RateDiff;

      public short RateDiff_s
        {
            get
            {
                return _RateDiff;
            }

            set
            {
                _RateDiff = value;
            }
        }

  private long _TransactionId;


    public long TransactionId_l
        {
            get
            {
                return _TransactionId;
            }

            set
            {
                _TransactionId = value;
            }
        }

  private string _Day;


        public string Day_c
        {
            get
            {
                return _Day;
            }

            set
            {
                _Day = value;
            }
        }

   private string _Month;


        public string Month_c
        {
            get
            {
                return _Month;
            }

            set
            {
                _Month = value;
            }
        }

  private string _Year;
      

     public string Year_c
        {
            get
            {
                return _Year;
            }

            set
            {
                _Year = value;
            }
        }

  private string _Hour;
      

      public string Hour_c
        {
            get
            {
                return _Hour;
            }

            set
            {
                _Hour = value;
            }
        }

private string _Minute;


        public string Minute_c
        {
            get
            {
                return _Minute;
            }

            set
            {
                _Minute = value;
            }
        }

private string _Second;


        public string Second_c
        {
            get
            {
                return _Second;
            }

            set
            {
                _Second = value;
            }
        }

private string _ReplyText;


        public string ReplyText_ca
        {
            get
            {
                return _ReplyText;
            }

            set
            {
                _ReplyText = value;
            }
        }
    }

    /// <summary>
    /// Same three members and types as EDeleteOddBuyOrderRequest.
    /// </summary>
    public class EDeleteOddSellOrderRequest : EorderBaseRequest
    {
        private int _ScripCode;


        public int ScripCode_l
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
            }
        }

     private int _MsgTag;
       

      public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

        private long _TransactionId;


        public long TransactionId_l
        {
            get
            {
                return _TransactionId;
            }

            set
            {
                _TransactionId = value;
            }
        }
    }

    /// <summary>
    /// Reply to an odd-lot sell delete, member for member the same as EDeleteOddBuyOrderReply.
    /// </summary>
    public class EDeleteOddSellOrderReply : EorderBaseReply
    {
        private int _MsgTag;


        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

 private short _ReplyCode;

        public short ReplyCode_s
        {
            get
            {
                return _ReplyCode;
            }

            set
            {
                _ReplyCode = value;
            }
        }

private short _RateDiff;

        public short RateDiff_s
        {
            get
            {
                return _RateDiff;
            }

            set
            {
                _RateDiff = value;
            }
        }

private long _TransactionId;

        public long TransactionId_l
        {
            get
            {
                return _TransactionId;
            }

            set
            {
                _TransactionId = value;
            }
        }

      private string _Day;

    public string Day_c
        {
            get
            {
                return _Day;
            }

            set
            {
                _Day = value;
            }
        }

     private string _Month;

        public string Month_c
        {
            get
            {
                return _Month;
            }

            set
            {
                _Month = value;
            }
        }

     private string _Year;

      public string Year_c
        {
            get
            {
                return _Year;
            }

            set
            {
                _Year = value;
            }
        }

    private string _Hour;

        public string Hour_c
        {
            get
            {
                return _Hour;
            }

            set
            {
                _Hour = value;
            }
        }

    private string _Minute;

        public string Minute_c
        {
            get
            {
                return _Minute;
            }

            set
            {
                _Minute = value;
            }
        }

     private string _Second;

        public string Second_c
        {
            get
            {
                return _Second;
            }

            set
            {
                _Second = value;
            }
        }

      private string _ReplyText;

        public string ReplyText_ca
        {
            get
            {
                return _ReplyText;
            }

            set
            {
                _ReplyText = value;
            }
        }
    }

    /// <summary>
    /// Request to grab an odd lot. It carries NoOfRecs_s alongside single OrderId_l, Qty_l and
    /// Rate_l values and holds no list, and nothing here ties the count to those fields.
    /// </summary>
    public class EOddLotGrabRequest: EorderBaseRequest
    {
        private int _ScripCode;

    public int ScripCode_l
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
            }
        }

   private int _MsgTag;

        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

 private short _NoOfRecs;

    /// <summary>
    /// A short, so the largest count it can hold is 32,767; it is never checked against any other
    /// field.
    /// </summary>
    public short NoOfRecs_s
        {
            get
            {
                return _NoOfRecs;
            }

            set
            {
                _NoOfRecs = value;
            }
        }

 private string _ClientId;

        /// <summary>
        /// ClientId_ca, CustCode_l, CAClass_s, LocationId_ll and CPCode_ca have the same names and
        /// types as on the update requests, so shared filling code can set them by name on either.
        /// </summary>
        public string ClientId_ca
        {
            get
            {
                return _ClientId;
            }

            set
            {
                _ClientId = value;
            }
        }

 private int _CustCode;

        public int CustCode_l
        {
            get
            {
                return _CustCode;
            }

            set
            {
                _CustCode = value;
            }
        }

private short _CAClass;

        public short CAClass_s
        {
            get
            {
                return _CAClass;
            }

            set
            {
                _CAClass = value;
            }
        }

private long _LocationId;


        public long LocationId_ll
        {
            get
            {
                return _LocationId;
            }

            set
            {
                _LocationId = value;
            }
        }

    private long _OrderId;


        public long OrderId_l
        {
            get
            {
                return _OrderId;
            }

            set
            {
                _OrderId = value;
            }
        }

     private int _Qty;

        public int Qty_l
        {
            get
            {
                return _Qty;
            }

            set
            {
                _Qty = value;
            }
        }

       private int _Rate;

        /// <summary>
        /// An int, like the rate on the update requests and on EBESTODDLOT_ST, so a rate taken from
        /// a best-odd-lot row copies in without conversion.
        /// </summary>
        public int Rate_l
        {
            get
            {
                return _Rate;
            }

            set
            {
                _Rate = value;
            }
        }

    private string _CPCode;

        public string CPCode_ca
        {
            get
            {
                return _CPCode;
            }

            set
            {
                _CPCode = value;
            }
        }
    }

  /// <summary>
  /// Member for member the same as EOddLotGrabRequest; only the type differs.
  /// </summary>
  public class EOddLotSellGrabRequest : EorderBaseRequest
    {
        private int _ScripCode;

     public int ScripCode_l
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
            }
        }

     private int _MsgTag;

        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

     private short _NoOfRecs;

        public short NoOfRecs_s
        {
            get
            {
                return _NoOfRecs;
            }

            set
            {
                _NoOfRecs = value;
            }
        }

      private string _ClientId;


        public string ClientId_ca
        {
            get
            {
                return _ClientId;
            }

            set
            {
                _ClientId = value;
            }
        }

     private int _CustCode;

        public int CustCode_l
        {
            get
            {
                return _CustCode;
            }

            set
            {
                _CustCode = value;
            }
        }

      private short _CAClass;

        public short CAClass_s
        {
            get
            {
                return _CAClass;
            }

            set
            {
                _CAClass = value;
            }
        }
      
      private long _LocationId;


        public long LocationId_ll
        {
            get
            {
                return _LocationId;
            }

            set
            {
                _LocationId = value;
            }
        }

      private long _OrderId;


        public long OrderId_l
        {
            get
            {
                return _OrderId;
            }

            set
            {
                _OrderId = value;
            }
        }

      private int _Qty;

        public int Qty_l
        {
            get
            {
                return _Qty;
            }

            set
            {
                _Qty = value;
            }
        }

        private int _Rate;


        public int Rate_l
        {
            get
            {
                return _Rate;
            }

            set
            {
                _Rate = value;
            }
        }

    private string _CPCode;

        public string CPCode_ca
        {
            get
            {
                return _CPCode;
            }

            set
            {
                _CPCode = value;
            }
        }
    }

    /// <summary>
    /// Derives from EBaseReply rather than EorderBaseReply and adds only NoOfRecords. Any
    /// comparison with the messages actually received happens outside this class.
    /// </summary>
    public class EODDLOTEndOfDownload : EBaseReply
    {
        private int _NoOfRecords;

        public int NoOfRecords
        {
            get
            {
                return _NoOfRecords;
            }

            set
            {
                _NoOfRecords = value;
            }
        }
    }

    /// <summary>
    /// Carries a scrip code, a tag, a record count, a filler string, a type string and a list of
    /// rows, and derives from EBaseReply.
    /// </summary>
    public class EBESTODDLOTUMS : EBaseReply
    {
        private int _ScripCode;

        public int ScripCode_l
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
            }
        }
        private int _MsgTag;

        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }
        private int _NoOfRecs;

        /// <summary>
        /// Despite the _s suffix this is an int, unlike the short NoOfRecs_s on the grab requests.
        /// Copying from here into one of those needs a cast, and a value above 32,767 will not fit.
        /// </summary>
        public int NoOfRecs_s
        {
            get
            {
                return _NoOfRecs;
            }

            set
            {
                _NoOfRecs = value;
            }
        }

        private string _Filler;

        public string Filler_ca
        {
            get
            {
                return _Filler;
            }

            set
            {
                _Filler = value;
            }
        }

        private string _Type;

        public string Type_c
        {
            get
            {
                return _Type;
            }

            set
            {
                _Type = value;
            }
        }

        private List<object> _BESTODDLOT_ST;

        /// <summary>
        /// List&lt;object&gt; that starts as null, so entries must be cast when read, for example
        /// to EBESTODDLOT_ST. Nothing keeps Count equal to NoOfRecs_s, so 5 records announced with
        /// 3 listed is stored without complaint.
        /// </summary>
        public List<object> lstBESTODDLOT_ST 
        {
            get
            {
                return _BESTODDLOT_ST;
            }

            set
            {
                _BESTODDLOT_ST = value;
            }
        }
    }

    /// <summary>
    /// Has no base class, unlike the other types in this file, so it carries only an order id, a
    /// quantity and a rate.
    /// </summary>
    public class EBESTODDLOT_ST
    {
        private long _OrderId;

        public long OrderId_l
        {
            get
            {
                return _OrderId;
            }

            set
            {
                _OrderId = value;
            }
        }

        private int _Qty;

        public int Qty_l
        {
            get
            {
                return _Qty;
            }

            set
            {
                _Qty = value;
            }
        }

        private int _Rate;

        /// <summary>
        /// Qty_l and Rate_l are ints and OrderId_l is long, matching the types of the same-named
        /// fields on the grab requests.
        /// </summary>
        public int Rate_l
        {
            get
            {
                return _Rate;
            }

            set
            {
                _Rate = value;
            }
        }
    }

    /// <summary>
    /// Reply to a grab, holding only the tag, a short reply code and text. It has no transaction id
    /// or date and time parts, unlike the order replies above.
    /// </summary>
    public class EOddLotGrabReply : EorderBaseReply
    {
        private int _MsgTag;

        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

        private short _ReplyCode;

        public short ReplyCode_s
        {
            get
            {
                return _ReplyCode;
            }

            set
            {
                _ReplyCode = value;
            }
        }

        private string _ReplyText;

        public string ReplyText_ca
        {
            get
            {
                return _ReplyText;
            }

            set
            {
                _ReplyText = value;
            }
        }
    }

  /// <summary>
  /// Same three members and types as EOddLotGrabReply.
  /// </summary>
  public class EOddLotSellGrabReply : EorderBaseReply
    {
        private int _MsgTag;


        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

 private short _ReplyCode;

        public short ReplyCode_s
        {
            get
            {
                return _ReplyCode;
            }

            set
            {
                _ReplyCode = value;
            }
        }

 private string _ReplyText;

        public string ReplyText_ca
        {
            get
            {
                return _ReplyText;
            }

            set
            {
                _ReplyText = value;
            }
        }
    }

    /// <summary>
    /// Derives from EBaseRequest rather than EorderBaseRequest and carries only the tag, the scrip
    /// code and UpperLmtQty_l.
    /// </summary>
    public class EOddLotQueryRequest : EBaseRequest
    {
        private int _MsgTag;

        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }

        private int _ScripCode;

        public int ScripCode_l
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
            }
        }

        private int _UpperLmtQty;


        /// <summary>
        /// An int with no check, so 0 or a negative limit is stored as given.
        /// </summary>
        public int UpperLmtQty_l
        {
            get
            {
                return _UpperLmtQty;
            }

            set
            {
                _UpperLmtQty = value;
            }
        }
    }

    /// <summary>
    /// Its base is EBaseRequest, the same as the query request, rather than either reply base used
    /// elsewhere in this file.
    /// </summary>
    public class EOddLotQueryReply : EBaseRequest
    {
        private int _MsgTag;


        public int MsgTag_l
        {
            get
            {
                return _MsgTag;
            }

            set
            {
                _MsgTag = value;
            }
        }
        private int _ReplyCode;


        /// <summary>
        /// Despite the _s suffix this is an int, while the other reply codes in this file are
        /// short. Copying a code from here into one of those needs a cast, and values outside
        /// -32,768 to 32,767 will not fit.
        /// </summary>
        public int ReplyCode_s
        {
            get
            {
                return _ReplyCode;
            }

            set
            {
                _ReplyCode = value;
            }
        }

        private string _ReplyText;


        public string ReplyText_ca
        {
            get
            {
                return _ReplyText;
            }

            set
            {
                _ReplyText = value;
            }
        }
    }
}

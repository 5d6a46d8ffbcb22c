/*
 * Extends the base request with one order's values: a record count, parent and split instruction
 * IDs, a scrip code, several quantities and market volumes, and string flags, names and
 * timestamps. Each property maps to one private field with no checks or conversion; unset numbers
 * read as zero and unset strings as null. Several public names differ from their backing fields,
 * so a search by property name will not find the field directly.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOtherTerminalOrderRequest : EInstitutionInstructionBaseRequest
    {
        /// <summary>
        /// NoOfRecords is a short held on its own; the class stores a single order's values and
        /// does not tie this count to anything else it contains.
        /// </summary>
        private short iint_NoOfRecords;
        /// <summary>
        /// iint_ShFiller backs the public Filler property.
        /// </summary>
        private short iint_ShFiller;
        private int iint_ParentInstructionID;
        private int iint_SplitInstructionID;
        private int iint_ScripCode;
        /// <summary>
        /// DisclosedQuantity is an int while Quantity is long, so a disclosed value above
        /// 2,147,483,647 cannot be held even where Quantity can.
        /// </summary>
        private int iint_DisclosedQty;
        /// <summary>
        /// iint_AvgRate backs the public Price property, so setting Price and reading this field
        /// give the same value.
        /// </summary>
        private int iint_AvgRate;
        private int iint_IntFill1;
        private int iint_IntFill2;
        private short iint_ShortFiller1;
        private short iint_ShortFiller2;
        /// <summary>
        /// Quantity and the incremental, accepted, deleted and traded quantities are independent
        /// longs; no relation among them, such as a sum staying within Quantity, is checked here.
        /// </summary>
        private long iint_Quantity;
        private long iint_IncrementalQty;
        private long iint_AcceptedQty;
        private long iint_DeletedQty;
        private long iint_TradedQty;
        private long iint_MarketVolOT;
        /// <summary>
        /// iint_IncrMarketVol backs IncrMarketVolOT and is stored apart from iint_MarketVolOT;
        /// neither is computed from the other.
        /// </summary>
        private long iint_IncrMarketVol;
        /// <summary>
        /// Yes or no style values such as IsOnlineUMS and IsManualInstruction are strings rather
        /// than bool, so any text, or null, is accepted.
        /// </summary>
        private string iint_IsOnlineUMS;
        private string iint_BuyOrSellFlag;
        private string iint_AUDFlag;
        private string iint_IsManualInst;
        /// <summary>
        /// Terminal name, instruction and reply text are unbounded strings here; no length or
        /// content check is applied.
        /// </summary>
        private string iint_TerminalName;
        private string iint_Instruction;
        private string iint_ReplyText;
        private string iint_Filler4;
        /// <summary>
        /// iint_InstTimeStamp backs InstructionTimeStamp and is never parsed, so its format is set
        /// by whatever fills it.
        /// </summary>
        private string iint_InstTimeStamp;
        private string iint_InstStatus;
        private string iint_CharFiller1;
        private string iint_CharFiller2;
        private string iint_Reason2;

        public short NoOfRecords
        {
            get { return iint_NoOfRecords; }
            set { iint_NoOfRecords = value; }
        }
        public short Filler
        {
            get { return iint_ShFiller; }
            set { iint_ShFiller = value; }
        }
        public int ParentInstructionID
        {
            get { return iint_ParentInstructionID; }
            set { iint_ParentInstructionID = value; }
        }
        public int SplitInstructionID
        {
            get { return iint_SplitInstructionID; }
            set { iint_SplitInstructionID = value; }
        }
        public int ScripCode
        {
            get { return iint_ScripCode; }
            set { iint_ScripCode = value; }
        }
        public int DisclosedQuantity
        {
            get { return iint_DisclosedQty; }
            set { iint_DisclosedQty = value; }
        }

        /// <summary>
        /// Price reads and writes iint_AvgRate; renaming either side must keep the two paired.
        /// </summary>
        public int Price
        {
            get { return iint_AvgRate; }
            set { iint_AvgRate = value; }
        }
        public int IntFiller1
        {
            get { return iint_IntFill1; }
            set { iint_IntFill1 = value; }
        }
        public int IntFiller2
        {
            get { return iint_IntFill2; }
            set { iint_IntFill2 = value; }
        }
        public short ShortFiller1
        {
            get { return iint_ShortFiller1; }
            set { iint_ShortFiller1 = value; }
        }
        public short ShortFiller2
        {
            get { return iint_ShortFiller2; }
            set { iint_ShortFiller2 = value; }
        }
        public long Quantity
        {
            get { return iint_Quantity; }
            set { iint_Quantity = value; }
        }
        /// <summary>
        /// IncreamentalQuantity is spelled as declared, and code binding to it by name must use
        /// that exact spelling.
        /// </summary>
        public long IncreamentalQuantity
        {
            get { return iint_IncrementalQty; }
            set { iint_IncrementalQty = value; }
        }
        public long AcceptedQuantity
        {
            get { return iint_AcceptedQty; }
            set { iint_AcceptedQty = value; }
        }
        public long DeletedQuantity
        {
            get { return iint_DeletedQty; }
            set { iint_DeletedQty = value; }
        }
        public long TradedQuantity
        {
            get { return iint_TradedQty; }
            set { iint_TradedQty = value; }
        }
        public long MarketVolOT
        {
            get { return iint_MarketVolOT; }
            set { iint_MarketVolOT = value; }
        }
        public long IncrMarketVolOT
        {
            get { return iint_IncrMarketVol; }
            set { iint_IncrMarketVol = value; }
        }
        public string IsOnlineUMS
        {
            get { return iint_IsOnlineUMS; }
            set { iint_IsOnlineUMS = value; }
        }
        public string BuyOrSell
        {
            get { return iint_BuyOrSellFlag; }
            set { iint_BuyOrSellFlag = value; }
        }
        public string AUDFlag
        {
            get { return iint_AUDFlag; }
            set { iint_AUDFlag = value; }
        }
        /// <summary>
        /// IsManualInstruction is backed by iint_IsManualInst and holds a string, not a bool.
        /// </summary>
        public string IsManualInstruction
        {
            get { return iint_IsManualInst; }
            set { iint_IsManualInst = value; }
        }
        public string TerminalName
        {
            get { return iint_TerminalName; }
            set { iint_TerminalName = value; }
        }
        public string Instruction
        {
            get { return iint_Instruction; }
            set { iint_Instruction = value; }
        }
        public string ReplyText
        {
            get { return iint_ReplyText; }
            set { iint_ReplyText = value; }
        }
        public string Filler4
        {
            get { return iint_Filler4; }
            set { iint_Filler4 = value; }
        }
        public string InstructionTimeStamp
        {
            get { return iint_InstTimeStamp; }
            set { iint_InstTimeStamp = value; }
        }
        /// <summary>
        /// InstructionStatus is backed by iint_InstStatus and is free text with no set of allowed
        /// values here.
        /// </summary>
        public string InstructionStatus
        {
            get { return iint_InstStatus; }
            set { iint_InstStatus = value; }
        }
        public string CharFiller1
        {
            get { return iint_CharFiller1; }
            set { iint_CharFiller1 = value; }
        }
        public string CharFiller2
        {
            get { return iint_CharFiller2; }
            set { iint_CharFiller2 = value; }
        }
        public string Reason2
        {
            get { return iint_Reason2; }
            set { iint_Reason2 = value; }
        }
    }
}

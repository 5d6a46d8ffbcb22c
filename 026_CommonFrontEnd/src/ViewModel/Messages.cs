/*
 * Holds the fixed message texts shown to users for scrip lookup, order slicing, and parent and
 * split instruction actions, as public string constants. Being const, each value is copied into
 * calling code when it compiles, so changing a text here needs the callers to be rebuilt. Some
 * texts end or begin with a space because callers join a number onto them.
 */
namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// Holds only constants, read as Messages.Name; nothing here needs an instance.
    /// </summary>
    public class Messages
    {
        public const string ValueBlankMessage = "Value can not be blank or Zero.";
        public const string InvalidScripIdMessage = "Invalid Scrip ID";
        public const string InvalidScripCodeMessage = "Invalid Scrip Code";
        public const string BlankScripCodeIdMessage = "Scrip Code/ID can not blank.";
        /// <summary>
        /// Ends with "to ", so a limit can be appended: with 500 the text ends "less than or equal
        /// to 500".
        /// </summary>
        public const string SliceCountAsPerSliceQuantityMessage = "Possible number of slices exceeding max order limit. Please reduce parent order Quantity to less than or equal to ";
        /// <summary>
        /// Also ends with a trailing space, so the caller appends the quantity limit.
        /// </summary>
        public const string ReduceParentOrderQuantityMessage = "Parent order quantity should be less than or equal to ";
        public const string IncreaseQuantityPerSlice = "Increase the quantity per slice.";
        public const string NoSliceToSubmitMessage = "No slice to submit.";
        public const string InvalidScripCodeIdMessage = "Invalid Scrip Code/ID";
        /// <summary>
        /// Same pattern: the slice quantity limit is appended after the trailing space.
        /// </summary>
        public const string ReduceQtyPerSlice = "Slice quantity should be less than or equal to ";
        public const string InvalidOrderSlicingInstituteQuantityMessage = "Quantity is greater than actual pending quantity of instruction.";
        public const string NoTraderToRemoveMessage = "Please select Broker for Unmap.";
        public const string SelectCompanyNameMessage = "Please select company name.";
        public const string SelectParentInstructionIDMessage = "Please select Parent Instruction ID.";
        /// <summary>
        /// This text and the one below report actions that the admin's settings forbid, not input
        /// errors.
        /// </summary>
        public const string SelectParentInstructionNotAllowed = "Add New Parent is not allowed by your Admin.";
        public const string ModifyInstructionNotAllowed = "Modification of a fully executed instruction is not allowed by your Admin.";
        public const string SelectBuySellMessage = "Please select B/S flag.";
        public const string SelectPriceConditionMessage = "Please select Price Condition.";
        public const string SplitQuantityMessage = "Split Quantity should be less than or equal to Parent Pending Quantity";
        public const string ModifyParentQuantityMessage = "Quantity should be greater than total split quantity.";
        public const string ParentInstructionFullySplitMessage = "Fully split. Cannot split further.";
        public const string ParentInstructionFullyTradedSplitMessage = "Fully executed. Cannot split further.";
        /// <summary>
        /// Each of the next few names has its own constant for parent and split instructions, even
        /// where two texts match word for word, so either one can change without touching the
        /// other.
        /// </summary>
        public const string ParentInstructionFullyTradedModifyMessage = "Fully executed. Cannot modify further.";
        public const string ParentInstructionFullyTradedDeleteMessage = "Fully executed. Cannot delete instruction.";
        public const string SplitInstructionFullyTradedModifyMessage = "Fully executed. Cannot modify further.";
        public const string SplitInstructionFullyTradedDeleteMessage = "Fully executed. Cannot delete instruction.";
        public const string SplitInstructionDeletedSplitMessage = "Instruction deleted. Cannot split further.";
        public const string SplitInstructionDeletedModifyMessage = "Instruction deleted. Cannot modify.";
        public const string SplitInstructionDeletedOrModifyMessage = "Instruction deleted. Cannot Modify/Delete further.";
        public const string ParentInstructionMarkedForDeletionMessage = "Instruction is marked for deletion.";
        /// <summary>
        /// Recall messages follow, one for each instruction status that blocks a recall.
        /// </summary>
        public const string InstructionStatusRecallAcceptedModifyMessage = "Instruction Already Recalled. Cannot modify.";
        public const string InstructionStatusRecallAcceptedDeleteMessage = "Instruction Already Recalled. Cannot Delete.";
        public const string InstructionStatusRecallAcceptedAwaitingMessage = "Instruction Already Recalled. Cannot Recall Again.";
        public const string InstructionStatusRecallAcceptedResponseMessage = "Instruction in Awaiting Response state.";
        public const string InstructionStatusRecallAcceptedMessage = "Already Accepted.Cannot be Recalled";
        /// <summary>
        /// Same text as the constant below, under a separate name.
        /// </summary>
        public const string InstructionStatusRecallDeleteAwaitingMessage = "Instruction Deleted. Cannot be Recalled.";
        public const string InstructionStatusRecallDeletedMessage = "Instruction Deleted. Cannot be Recalled.";
        public const string InstructionStatusRecallRejectedMessage = "Instruction Rejected. Cannot be Recalled.";
        public const string InstructionStatusRecallUpdatedMessage = "Already Updated. Cannot be Recalled.";
        public const string InstructionStatusRecallAcceptedPartiallyMessage = "Partially Executed.Cannot be Recalled Again";
        public const string InstructionStatusRecallAcceptedFullyMessage = "Fully Executed. Cannot be Recalled";
        /// <summary>
        /// Each blocking status has a modify and a delete variant, and the text spells out the
        /// status in full.
        /// </summary>
        public const string InstructionStatusARModifyMessage = "Instruction in Awaiting Response state. Cannot modify.";
        public const string InstructionStatusARDeleteMessage = "Instruction in Awaiting Response state. Cannot delete.";
        public const string InstructionStatusRejectedModifyMessage = "Instruction already rejected. Cannot modify.";
        public const string InstructionStatusRejectedDeleteMessage = "Instruction already rejected. Cannot delete.";
        public const string InstructionStatusAURModifyMessage = "Instruction in Awaiting Update Response state. Cannot modify.";
        public const string InstructionStatusAURDeleteMessage = "Instruction in Awaiting Update Response state. Cannot delete.";
        public const string InstructionStatusADRModifyMessage = "Instruction in Awaiting Delete Response state. Cannot modify.";
        public const string InstructionStatusADRDeleteMessage = "Instruction in Awaiting Delete Response state. Cannot delete.";
        public const string InstructionStatusDAModifyMessage = "Instruction already deleted. Cannot modify.";
        public const string InstructionStatusDADeleteMessage = "Instruction already deleted. Cannot delete.";
        /// <summary>
        /// Used when any one of several selected instructions is in one of the three awaiting
        /// states.
        /// </summary>
        public const string InstructionDeleteErroMessage = "Either of the instruction is in Awaiting Response, Awaiting Update Response or Awaiting Delete Response status.";
        public const string InstructionStatusFullyExecutedAcceptRejectMessage = "Fully executed. Cannot perform any action.";
        public const string IncreaseSplitQuantityMessage = "Increase split quantity. Split quantity is less than traded quantity.";
        /// <summary>
        /// The text reports that a slice cannot be deleted, whatever the name suggests.
        /// </summary>
        public const string DeleteSuccessfulSubmitMessage = "Can't Delete this Slice";
        /// <summary>
        /// Starts with a space, so a count is placed in front: 3 gives "3 time based slices deleted
        /// successfully."
        /// </summary>
        public const string DeleteSuccessfulMessage = " time based slices deleted successfully.";
        public const string ResetStartTimeMessage = "Start time is elapsed, please reset the time";
        public const string SubmitTimeSliceMessage = "Press Submit button to schedule above slices";
        /// <summary>
        /// Lower-case window descriptions, suitable for placing inside a longer sentence.
        /// </summary>
        public const string SplitInstructionWindow = "split instruction entry";
        public const string SplitInstructionModificationWindow = "split instruction modification";
        public const string ParentQuickSplitWindow = "parent quick split entry";
        /// <summary>
        /// Unlike the three values before it, this one is a single word with no spaces.
        /// </summary>
        public const string SplitBulkChangeWindow = "SplitPriceBulkChange";
        /// <summary>
        /// Tells the user that the broker master upload must happen before a new parent instruction
        /// can be created.
        /// </summary>
        public const string BrokerMasterUploadError = "Broker Master has not yet been uploaded. Please upload Broker Master to create new Parent Instruction.";
    }
}

namespace CommonFrontEnd.Model.Institution
{
    /// <summary>The split instruction that an interactive (non-institution) terminal sent and the gateway accepted.</summary>
    public class SplitInstructionStructureDetail
    {
        public int SplitInstructionID { get; set; }
    }
}

using System.ComponentModel;

namespace CommonFrontEnd.Model.Institution
{
    /// <summary>
    /// The InstructionStatus values that MemoryManager, InstitutionInstructionListAcknowledgeViewModel, InstitutionParentSplitInstructionViewModel and others use.
    /// </summary>
    public enum InstructionStatus
    {
        ARR,
        AL,
        CXL,
        DA,
        AR,
        Accepted,
        Rejected,
        R,
        ARS,
        NA,
        SA,
        NU,
        SU,
        ND,
        SD,
        Deleted,
        NS,
        Modified,
        FE,
        P,
        MD,
        New,
        AUR,
        Reviewed,
        StandBy
    }

    /// <summary>
    /// The PriceConditionType values that InstitutionSplitInstructionViewModel, ParentBatchVM, InstitutionParentInstructionViewModel and others use.
    /// </summary>
    public enum PriceConditionType
    {
        CAP,
        MTL,
        LTM,
        AVG
    }

    /// <summary>
    /// The TimeBasedStatus values that OrderSliceTimeBasedExecutionVM, OrderSlicingViewModel use.
    /// </summary>
    public enum TimeBasedStatus
    {
        ALL,
        DE,
        PS,
        SF,
        SS,
        TE
    }

    /// <summary>
    /// The UserStatus values that AddEditDealerTraderRegistrationVM, INSTAuthenticationProcessor, AllDealersViewModel and others use.
    /// </summary>
    public enum UserStatus
    {
        Active,
        Suspended
    }

    /// <summary>
    /// The UserType values that INSTAuthenticationProcessor, MainWindowVM, MemoryManager and others use.
    /// </summary>
    public enum UserType
    {
        Admin,
        Trader,
        InstAdmin,
        InstDealer,
        Institution,
        Member,
        Parents,
        Child,
        BoltAdmin,
        BoltTrader,
        Administrator,
        SuperAdministrator,
        SuperAdmin
    }
}

using System.ComponentModel;

namespace CommonFrontEnd.Model.Institution
{
    public enum PriceConditionType { }

    public enum InstructionStatus { }

    public enum TimeBasedStatus { }

    public enum UserType { }
}

using System.Collections.Generic;
using CommonFrontEnd.Model.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The split allocations sent, by parent id, scheme name and split id (see
    /// INSTAuthenticationProcessor.ProcessParentAllocationRequest).
    /// </summary>
    public static class InstructionsVM
    {
        public static Dictionary<string, MainInstructionModel> RMASendAllocationDictionary = new Dictionary<string, MainInstructionModel>();
    }
}

/*
 * Empty view-model class deriving from BaseViewModel that declares no members of its own.
 */
#region using directives

using CommonFrontEnd.ViewModel;
using Utilities;

#endregion

namespace CommonFrontEnd.Model.OptionChainWindow
{
    public class OptionChainColors : BaseViewModel
    {
    }
}

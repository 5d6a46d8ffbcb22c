using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.Model.Manager
{
    /// <summary>
    /// What the logged-in user may see, as visibility texts for the screens' bindings.
    /// </summary>
    public class UserAccessManager
    {
        private static readonly UserAccessManager instance = new UserAccessManager();

        public static UserAccessManager GETInstance => instance;

        /// <summary>Visible for a trader, collapsed for every other role.</summary>
        public string ShowForTrader => SIngletonClass.GETInstance.Role == Enumerations.Role.Trader.ToString() ? ConstantMessages.Visible : ConstantMessages.Collapsed;
    }
}

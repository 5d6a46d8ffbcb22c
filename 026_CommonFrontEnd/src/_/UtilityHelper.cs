using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using System.Linq;
using System.Windows;
using static CommonFrontEnd.Common.Enumerations.Order;

namespace 슥
{
    internal class UtilityHelper
    {
        /// <summary>
        /// To return the Instance of this class.
        /// </summary>
        public static UtilityHelper Instance;

        /// <summary>
        /// Lazily creates the shared instance. Instance is a public field, so assigning it replaces
        /// what GetInstance returns, and assigning null makes the next read create a new one.
        /// </summary>
        public static UtilityHelper GetInstance
        {
            get
            {
                if (Instance == null)
                {
                    Instance = new UtilityHelper();
                }
                return Instance;
            }
        }

        private long _MaxValue;
        /// <summary>
        /// To store the value fetched from BcastFOMarketFields - Reading for QtyFrozenPer (Quantity Freeze Percentage)
        /// </summary>
        public long MaxValue { get { return _MaxValue; } set { _MaxValue = value; } }

        private long _DisclosedQuantityPercentage;
        /// <summary>
        /// To store the disclosed quantity percentage fetched from BcastFOMarketFields - Reading for MinQty (Minimum Quantity)
        /// </summary>
        public long DisclosedQuantityPercentage { get { return _DisclosedQuantityPercentage; } set { _DisclosedQuantityPercentage = value; } }

        /// <summary>
        /// Holds the enum's zero value until a selection is stored.
        /// </summary>
        private CommonFrontEnd.Common.Enumerations.Order.RetType _SelectedRetaintionType;
        /// <summary>
        /// To store the selected retention type.
        /// </summary>
        public CommonFrontEnd.Common.Enumerations.Order.RetType SelectedRetaintionType { get { return _SelectedRetaintionType; } set { _SelectedRetaintionType = value; } }

        private CommonFrontEnd.Common.Enumerations.InputParameter _SelectedInputParameter;
        /// <summary>
        /// To store the selected input parameter for Retention.
        /// </summary>
        public CommonFrontEnd.Common.Enumerations.InputParameter SelectedInputParameter { get { return _SelectedInputParameter; } set { _SelectedInputParameter = value; } }
    }
}

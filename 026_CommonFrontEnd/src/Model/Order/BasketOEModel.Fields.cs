namespace CommonFrontEnd.Model.Order
{
    public partial class BasketOEModel
    {
        /// <summary>The slice type of basket orders (the leading digits of their slice numbers).</summary>
        public enum SliceType { BaketSliceType = 20 }

        /// <summary>The screen id of the basket order entry.</summary>
        public enum ScreenNameId { BasketNameId = 18 }

        /// <summary>The fields of a basket entry ('_'-separated): the scrip id, then its share count.</summary>
        public enum Basket { BasketScripId, BasketShare }
    }
}

namespace CommonFrontEnd.Processor
{
    /// <summary>The slice type of the basket screen's orders.</summary>
    public enum ScreenOrderProcessor { BasketSliceValue = Model.Order.BasketOEModel.SliceType.BaketSliceType }
}

/*
 * Holds one product-to-basket mapping for a user in two shapes. The first is a bindable class
 * whose setters store the value and then raise PropertyChanged. The second is a plain field record
 * that adds a RowState string.
 */
using System.ComponentModel;
using static b.wn;

namespace CommonFrontEnd.Model
{
    public class ClientBasketMapModel : INotifyPropertyChanged
    {
        private string _productId;
        private string _basketName;
        private string _basketId;
        private string _userId;
        private string _usid;

        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Raises PropertyChanged with the given name; the null-conditional call makes it do
        /// nothing when no listener is attached.
        /// </summary>
        private void NPC(string i = "") => this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(i));

        /// <summary>
        /// The setters do not check for equality, so assigning the same value again still notifies
        /// listeners.
        /// </summary>
        public string ProductId0 { get => _productId; set { _productId = value; NPC(쌒쌘()); } }
        public string BasketName0 { get => _basketName; set { _basketName = value; NPC(쌒슩()); } }
        public string BasketId0 { get => _basketId; set { _basketId = value; NPC(쌒쌔()); } }
        public string UserId0 { get => _userId; set { _userId = value; NPC(쌒슧()); } }
        public string USID0 { get => _usid; set { _usid = value; NPC(쌒싐()); } }
    }
    public class ClientBasketMapDetails
    {
        public string ProductId;
        public string BasketId;
        public string BasketName;
        public string UserId;
        public string USID;
        public string RowState;
    }
}

/*
 * Holds one news item (a short category code, a long id, a headline and a link string), and each
 * property raises PropertyChanged when assigned so a bound list updates in place.
 */
using System.ComponentModel;
using static b.wn;

namespace CommonFrontEnd.Model
{
    public class NewsModel : INotifyPropertyChanged
    {
        private short _newsCategory;
        private long _newsId;
        private string _newsHeadline;
        private string _objNewsURL;

        public short NewsCategory { get => _newsCategory; set { _newsCategory = value; NPC(식싗()); } }
        public long NewsId { get => _newsId; set { _newsId = value; NPC(식싮()); } }
        public string NewsHeadline { get => _newsHeadline; set { _newsHeadline = value; NPC(식쌛()); } }
        public string ObjNewsURL { get => _objNewsURL; set { _objNewsURL = value; NPC(식싂()); } }
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// The null-conditional call skips raising the event when no listener is attached.
        /// </summary>
        private void NPC(string i = "") => this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(i));
    }
}

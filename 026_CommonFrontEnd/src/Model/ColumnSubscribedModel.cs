/*
 * Describes one column setting (a flag, a list string, an id and an integer width) in two shapes:
 * a bindable class that notifies on each assignment, and a plain field record with the same four
 * members.
 */
using System.ComponentModel;
using static b.wn;

namespace CommonFrontEnd.Model
{
    public class ColumnProfileNewModel : INotifyPropertyChanged
    {
        private bool _isAllow;
        private string _list;
        private string _id;
        private int _width;

        public event PropertyChangedEventHandler PropertyChanged;
        private void NPC(string i = "") => this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(i));
        public bool IsAllow0 { get => _isAllow; set { _isAllow = value; NPC(쌒싛()); } }
        public string List0 { get => _list; set { _list = value; NPC(쌒쌈()); } }
        public string Id0 { get => _id; set { _id = value; NPC(식슥()); } }
        public int Width0 { get => _width; set { _width = value; NPC(식싟()); } }
    }


    /// <summary>
    /// This field-only counterpart raises no change events, so editing it updates no bound view.
    /// </summary>
    public class ColumnProfileNewDetails
    {
        public bool IsAllow;
        public string List;
        public string Id;
        public int Width;
    }
}

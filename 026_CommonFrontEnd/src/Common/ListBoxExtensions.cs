using System.Windows.Controls;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Scrolling of the front end's list boxes.
    /// </summary>
    public static class ListBoxExtensions
    {
        /// <summary>The last item of the list comes into view.</summary>
        public static void ScrollToBottom(this ListBox listBox)
        {
            if (listBox.Items.Count > 0)
                listBox.ScrollIntoView(listBox.Items[listBox.Items.Count - 1]);
        }
    }
}

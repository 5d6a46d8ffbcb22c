/*
 * Plain settable properties with no logic or defaults, so each field stays null or false until the
 * caller sets it. Nothing here keeps the two owner kinds or the two icon forms consistent.
 */
using System.Collections.Generic;
using System.Windows;
using System.Windows.Media;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// What MessageBoxEx shows: owner, title, text, icon and buttons.
    /// </summary>
    public class MessageBoxExInfo
    {
        public Window Owner { get; set; }
        public System.Windows.Forms.Form OwnerForm { get; set; }
        public string Title { get; set; }
        public string Text { get; set; }
        public ImageSource Icon { get; set; }
        public string IconUri { get; set; }
        public IEnumerable<MessageBoxExButton> Buttons { get; set; }
        public bool UseOptionCheck { get; set; }
        /// <summary>
        /// Nullable, so the option check can also be left unset, besides checked or unchecked.
        /// </summary>
        public bool? OptionCheckValue { get; set; }
        public string OptionCheckText { get; set; }
    }
}

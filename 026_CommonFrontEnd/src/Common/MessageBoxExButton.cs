/*
 * An immutable description of one dialog button: the result string it returns, its caption, and
 * flags for default, emphasis, visibility and an optional callback. The shorter constructors chain
 * to the six-argument one. When not given, Default is null, Callback null, Strong false and
 * Visible true.
 */
namespace CommonFrontEnd.Common
{
    using System;

    public class MessageBoxExButton
    {
        public MessageBoxExButton(string i_result, string i_caption) : this(i_result, i_caption, default(bool?), null, false, true) { }

        public MessageBoxExButton(string i_result, string i_caption, bool? i_default) : this(i_result, i_caption, i_default, null, false, true) { }

        public MessageBoxExButton(string i_result, string i_caption, bool? i_default, Action i_callback) : this(i_result, i_caption, i_default, i_callback, false, true) { }

        public MessageBoxExButton(string i_result, string i_caption, bool? i_default, Action i_callback, bool i_strong) : this(i_result, i_caption, i_default, i_callback, i_strong, true) { }

        public MessageBoxExButton(string i_result, string i_caption, bool? i_default, Action i_callback, bool i_strong, bool i_visible)
        {
            this.Result = i_result;
            this.Caption = i_caption;
            this.Default = i_default;
            this.Callback = i_callback;
            this.Strong = i_strong;
            this.Visible = i_visible;
        }

        /// <summary>
        /// The string that the dialog's Show returns when this button closes it.
        /// </summary>
        public string Result { get; private set; }

        public string Caption { get; private set; }

        /// <summary>
        /// Three states: true makes the button the Enter button, false makes it the Escape button
        /// and the first choice for the cancel result, and null makes it neither.
        /// </summary>
        public bool? Default { get; private set; }

        /// <summary>
        /// When set, a click runs this instead of closing the dialog.
        /// </summary>
        public Action Callback { get; private set; }

        /// <summary>
        /// Draws the caption in bold.
        /// </summary>
        public bool Strong { get; private set; }

        /// <summary>
        /// When false, the button is collapsed, left out of the copied text, and still considered
        /// by the cancel search.
        /// </summary>
        public bool Visible { get; private set; }
    }
}

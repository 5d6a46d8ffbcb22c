/*
 * Preset button lists for the dialog, built once in the static constructor and stored read-only
 * under a name key. Each property returns the same shared collection on every call, so presets are
 * not rebuilt per dialog. Captions carry WPF access-key underscores. Results come from
 * MessageBoxExResults. Yes, OK and the first button of each set are marked Default true.
 */
namespace CommonFrontEnd.Common
{
    using System.Collections.Generic;
    using System.Collections.ObjectModel;

    public static class MessageBoxExButtons
    {
        /// <summary>
        /// Filled only in the static constructor. The property getters index it with fixed keys.
        /// </summary>
        static readonly Dictionary<string, ReadOnlyCollection<MessageBoxExButton>> _buttons;

        static MessageBoxExButtons()
        {
            _buttons = new Dictionary<string, ReadOnlyCollection<MessageBoxExButton>>();

            // The only button is Default true, so the cancel search falls through to it and
            // Escape-style closes return OK.
            var buttons1 = new List<MessageBoxExButton>
            {
                new MessageBoxExButton(MessageBoxExResults.OK, "確定(_O)", true),
            };
            _buttons["OK"] = new ReadOnlyCollection<MessageBoxExButton>(buttons1);

            // Cancel is Default false, so it becomes the Escape button and the result when the
            // dialog closes without a choice.
            var buttons2 = new List<MessageBoxExButton>
            {
                new MessageBoxExButton(MessageBoxExResults.OK, "確定(_O)", true),
                new MessageBoxExButton(MessageBoxExResults.Cancel, "キャンセル(_C)", false),
            };
            _buttons["OKCancel"] = new ReadOnlyCollection<MessageBoxExButton>(buttons2);

            // Every result here is Yes or No, so OnClosing refuses a title-bar close; Escape picks
            // No and closes.
            var buttons3 = new List<MessageBoxExButton>
            {
                new MessageBoxExButton(MessageBoxExResults.Yes, "はい(_Y)", true),
                new MessageBoxExButton(MessageBoxExResults.No, "いいえ(_N)", false),
            };
            _buttons["YesNo"] = new ReadOnlyCollection<MessageBoxExButton>(buttons3);

            // No gets a null Default, so Cancel (false) becomes the Escape button and the close
            // result, and No is neither default nor cancel.
            var buttons4 = new List<MessageBoxExButton>
            {
                new MessageBoxExButton(MessageBoxExResults.Yes, "はい(_Y)", true),
                new MessageBoxExButton(MessageBoxExResults.No, "いいえ(_N)"),
                new MessageBoxExButton(MessageBoxExResults.Cancel, "キャンセル(_C)", false),
            };
            _buttons["YesNoCancel"] = new ReadOnlyCollection<MessageBoxExButton>(buttons4);
        }

        /// <summary>
        /// SetButtons also falls back to this set when given null or an empty list.
        /// </summary>
        public static IEnumerable<MessageBoxExButton> OK
        {
            get { return _buttons["OK"]; }
        }

        public static IEnumerable<MessageBoxExButton> OKCancel
        {
            get { return _buttons["OKCancel"]; }
        }

        public static IEnumerable<MessageBoxExButton> YesNo
        {
            get { return _buttons["YesNo"]; }
        }

        public static IEnumerable<MessageBoxExButton> YesNoCancel
        {
            get { return _buttons["YesNoCancel"]; }
        }
    }
}

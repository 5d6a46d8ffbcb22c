/*
 * Edits an IPv4 address as four text boxes, one octet each. Every text change strips non-digits
 * and clamps the value to 0–255. The KeyDown handlers move focus on a period or once a box holds
 * three digits, and they share the _isDot flag so that two periods in a row don't skip a box. Text
 * joins the boxes with dots and, when set, splits a dotted string back into them. Exceptions from
 * the handlers are logged or, in the auto-advance handlers, silently dropped.
 */
using System;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.View.UserControls
{
    /// <summary>
    /// Interaction logic for IpAddressControl.xaml
    /// </summary>
    public partial class IpAddressControl : UserControl
    {
        private string _Text = string.Empty;
        /// <summary>
        /// Set when a period has just moved focus out of the first box. TextBox_KeyDown1 reads it
        /// to ignore an immediate second period.
        /// </summary>
        private bool _isDot = false;
        public IpAddressControl()
        {
            InitializeComponent();
            this.Loaded += new RoutedEventHandler(IpAddressControl_Loaded);
        }

        /// <summary>
        /// Example: a paste of "3a00" is stripped to "300", then clamped to "255". Empty text
        /// becomes "0", and "000" also becomes "0". A digit run too long for Int32 makes Convert
        /// throw, and TextBox_TextChanged logs it.
        /// </summary>
        private static void CheckValidationForInputNumber(object senderTB)
        {
            TextBox textBox = (TextBox)senderTB;
            textBox.Text = RemoveNonNumericChar(textBox.Text);
            if (!String.IsNullOrWhiteSpace(textBox.Text))
            {
                if (Convert.ToInt32(textBox.Text) > 255)
                {
                    textBox.Text = "255"; // While copy and past you can't validate, if u enter 999 max value set as 255
                }
                else if (Convert.ToInt32(textBox.Text) <= 0)
                {
                    textBox.Text = "0"; // While copy and past you can't validate, if u enter min value set as 0
                }
            }
            else
            {
                textBox.Text = "0"; // String is empty then by default set to 0
            }
            // Rewriting Text resets the caret, so it is put back at the end to let typing continue
            // after the corrected value.
            textBox.CaretIndex = textBox.Text.Length; // This is for setting the cursor postion at last
        }

        private static string RemoveNonNumericChar(string source)
        {
            StringBuilder builder = new StringBuilder();
            char[] chars = source.ToCharArray();
            foreach (char ch in chars)
            {
                // Char.IsNumber keeps only characters Unicode classes as numeric. Letters, dots
                // and spaces are dropped.
                if (Char.IsNumber(ch))
                {
                    builder.Append(ch);
                }
            }
            return builder.ToString();
        }

        void IpAddressControl_Loaded(object sender, RoutedEventArgs e)
        {
            txtInput1.Focus();
        }

        private void TextBox_TextChanged(object sender, TextChangedEventArgs e)
        {
            try
            {
                CheckValidationForInputNumber(sender);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        private void TextBox_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // A period jumps straight to the second box and records that jump in _isDot. Any
                // other key clears the flag.
                if (e.Key == Key.OemPeriod)
                {
                    txtInput2.Focus();
                    _isDot = true;
                }
                else
                {
                    _isDot = false;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        private void TextBox_KeyDown1(object sender, KeyEventArgs e)
        {
            try
            {
                // If the period that jumped here is followed at once by another period, focus
                // stays and the flag clears. The next period then moves on to the third box.
                if (e.Key == Key.OemPeriod && !_isDot)
                {
                    txtInput3.Focus();
                    _isDot = true;
                }
                else
                {
                    _isDot = false;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        private void TextBox_KeyDown2(object sender, KeyEventArgs e)
        {
            try
            {
                // This step does not touch _isDot, so a period always jumps to the fourth box.
                if (e.Key == Key.OemPeriod)
                {
                    txtInput4.Focus();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        public string Text
        {
            get
            {
                _Text = txtInput1.Text + "." + txtInput2.Text + "." + txtInput3.Text + "." + txtInput4.Text;
                // Any ASCII letter left in a box becomes "000", so the result still has only
                // digits and dots.
                _Text = System.Text.RegularExpressions.Regex.Replace(_Text, "[A-Za-z]", "000");
                return _Text;
            }
            set
            {
                try
                {
                    // If the string has fewer than four dot-separated parts, indexing throws after
                    // some boxes are already filled. The error is logged and the other boxes keep
                    // their old text. Parts past the fourth are ignored.
                    string[] arrIP = value.Split('.');
                    txtInput1.Text = arrIP[0];
                    txtInput2.Text = arrIP[1];
                    txtInput3.Text = arrIP[2];
                    txtInput4.Text = arrIP[3];
                    _Text = value;
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
            }
        }

        private void TextBox_KeyDown3(object sender, KeyEventArgs e)
        {
            try
            {
                TextBox textBox = (TextBox)sender;
                // Auto-advance fires only when the box is full at three characters, the caret sits
                // at the end and nothing is selected. A selection or a mid-text caret keeps focus
                // for editing.
                if (textBox != null && textBox.Text.Length == 3 && textBox.CaretIndex == 3 && textBox.SelectedText.Length == 0)
                {
                    // The last box has no next octet, so focus never leaves it automatically.
                    if (textBox != txtInput4)
                    {
                        textBox.SelectionLength = 0;
                        textBox.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
                    }
                }
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Same three-digit auto-advance as TextBox_KeyDown3. A failed cast of a non-TextBox sender
        /// is swallowed without logging.
        /// </summary>
        private void PreviewTextBox_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                TextBox textBox = (TextBox)sender;
                if (textBox != null && textBox.Text.Length == 3 && textBox.CaretIndex == 3 && textBox.SelectedText.Length == 0)
                {
                    if (textBox != txtInput4)
                    {
                        textBox.SelectionLength = 0;
                        textBox.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
                    }
                }
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Same auto-advance rule again, despite the name. The sender must be a TextBox, or the
        /// cast throws and the exception is dropped.
        /// </summary>
        private void Window_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                TextBox textBox = (TextBox)sender;
                if (textBox != null && textBox.Text.Length == 3 && textBox.CaretIndex == 3 && textBox.SelectedText.Length == 0)
                {
                    if (textBox != txtInput4)
                    {
                        textBox.SelectionLength = 0;
                        textBox.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
                    }
                }
            }
            catch (Exception)
            {

            }
        }
    }

}

/*
 * Shows a modal WPF message dialog and returns the result string of the button the user picked.
 * Every public Show overload goes through a CreateWindow overload that builds a MessageBoxExInfo
 * and passes it to the private constructor, which fills in the title, text, owner, icon, buttons
 * and optional check box. ShowDialogAndReturnResult plays a sound chosen from the icon and blocks
 * until the window closes. It then returns either the result recorded by CloseWithResult or, if
 * the window closed without one, the result of a fallback button. Each created button keeps its
 * MessageBoxExButton in Tag, and click, Escape, Ctrl+C and the fallback search all read it back
 * from there. Ticking the check box stores a flag in CommonFunctions and saves it through
 * MainWindowVM.parserOS.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Media;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Imaging;
using System.Windows.Interop;
using System.Windows.Media;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Interaction logic for CPcodeMessageBoxEx.xaml
    /// </summary>
    public partial class CPcodeMessageBoxEx : Window
    {
        #region Static Methods

        /// <summary>
        /// Shown beside the check box when the caller gives no text of its own, and also passed as
        /// the second argument when CheckBird_Checked saves the setting.
        /// </summary>
        private const String CPcodeMessage = "Don't show this message again";
        #region Show

        /// <summary>
        /// Only this overload lets a caller set IconUri, UseOptionCheck and the option text,
        /// because the other overloads build a MessageBoxExInfo with just owner, title, text, icon
        /// and buttons. The same object receives the final check box state, so the caller can read
        /// OptionCheckValue after the call returns.
        /// </summary>
        public static string Show(  MessageBoxExInfo i_info)
        {
            return CreateWindow( i_info).ShowDialogAndReturnResult();
        }
        public static string Show( string i_text, string i_title)
        {
            return CreateWindow( i_text, i_title).ShowDialogAndReturnResult();
        }
        public static string Show( Window i_owner, string i_text, string i_title)
        {
            return CreateWindow( i_owner, i_text, i_title).ShowDialogAndReturnResult();
        }
        /// <summary>
        /// Takes a WinForms form as owner; _Initialize attaches it through its window handle
        /// instead of the WPF Owner property.
        /// </summary>
        public static string Show( System.Windows.Forms.Form i_owner, string i_text, string i_title)
        {
            return CreateWindow( i_owner, i_text, i_title).ShowDialogAndReturnResult();
        }

        public static string Show( string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateWindow( i_text, i_title, i_buttons).ShowDialogAndReturnResult();
        }
        public static string Show( Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons).ShowDialogAndReturnResult();
        }
        public static string Show( System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons).ShowDialogAndReturnResult();
        }

        public static string Show( string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateWindow( i_text, i_title, i_buttons, i_iconPackUri).ShowDialogAndReturnResult();
        }
        public static string Show( Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons, i_iconPackUri).ShowDialogAndReturnResult();
        }
        public static string Show( System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons, i_iconPackUri).ShowDialogAndReturnResult();
        }

        public static string Show( string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
        {
            return CreateWindow( i_text, i_title, i_buttons, i_icon).ShowDialogAndReturnResult();
        }
        public static string Show( Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons, i_icon).ShowDialogAndReturnResult();
        }
        public static string Show( System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons, i_icon).ShowDialogAndReturnResult();
        }

        #endregion

        #region Utility methods
        /// <summary>
        /// Any exception raised while building the Uri or BitmapImage yields null, which _SetIcon
        /// treats as no icon. For example, a null URI makes the Uri constructor throw, so the
        /// result is null.
        /// </summary>
        public static ImageSource GetImageSource(string i_iconPackUri)
        {
            try
            {
                return new BitmapImage(new Uri(i_iconPackUri, UriKind.RelativeOrAbsolute));
            }
            catch
            {
                return null;
            }
        }

        #endregion

        #region Create*

        #region Short version

        /// <summary>
        /// The short overloads fill unspecified arguments with typed nulls, and the typed casts
        /// choose the intended overload. String URIs are turned into images by GetImageSource, and
        /// only the ImageSource overloads build a MessageBoxExInfo.
        /// </summary>
        static CPcodeMessageBoxEx CreateWindow( string i_text, string i_title)
        {
            return CreateWindow( (Window)null, i_text, i_title, (IEnumerable<MessageBoxExButton>)null, (ImageSource)null);
        }
        static CPcodeMessageBoxEx CreateWindow( Window i_owner, string i_text, string i_title)
        {
            return CreateWindow( i_owner, i_text, i_title, (IEnumerable<MessageBoxExButton>)null, (ImageSource)null);
        }
        static CPcodeMessageBoxEx CreateWindow( System.Windows.Forms.Form i_owner, string i_text, string i_title)
        {
            return CreateWindow( i_owner, i_text, i_title, (IEnumerable<MessageBoxExButton>)null, (ImageSource)null);
        }

        static CPcodeMessageBoxEx CreateWindow( string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateWindow( (Window)null, i_text, i_title, i_buttons, (ImageSource)null);
        }
        static CPcodeMessageBoxEx CreateWindow( Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons, (ImageSource)null);
        }
        static CPcodeMessageBoxEx CreateWindow( System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons, (ImageSource)null);
        }

        static CPcodeMessageBoxEx CreateWindow( string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateWindow( (Window)null, i_text, i_title, i_buttons, GetImageSource(i_iconPackUri));
        }
        static CPcodeMessageBoxEx CreateWindow( Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons, GetImageSource(i_iconPackUri));
        }
        static CPcodeMessageBoxEx CreateWindow( System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateWindow( i_owner, i_text, i_title, i_buttons, GetImageSource(i_iconPackUri));
        }
        /// <summary>
        /// With no owner given, neither Owner nor OwnerForm is assigned here, so _Initialize
        /// centres the window on the screen.
        /// </summary>
        static CPcodeMessageBoxEx CreateWindow( string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
        {
            MessageBoxExInfo result = new MessageBoxExInfo
            {
                Title = i_title,
                Text = i_text,
                Icon = i_icon,
                Buttons = i_buttons
            };
            return CreateWindow(result);
        }
        static CPcodeMessageBoxEx CreateWindow( Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
        {
            MessageBoxExInfo result = new MessageBoxExInfo
            {
                Owner = i_owner,
                Title = i_title,
                Text = i_text,
                Icon = i_icon,
                Buttons = i_buttons
            };
            return CreateWindow(result);
        }
        static CPcodeMessageBoxEx CreateWindow( System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
        {
            MessageBoxExInfo result = new MessageBoxExInfo
            {
                OwnerForm = i_owner,
                Title = i_title,
                Text = i_text,
                Icon = i_icon,
                Buttons = i_buttons
            };
            return CreateWindow(result);
        }

        #endregion Short version

        #region Full version

        static CPcodeMessageBoxEx CreateWindow( MessageBoxExInfo i_info)
        {
            return new CPcodeMessageBoxEx( i_info);
        }

        #endregion
        #endregion

        #endregion

        #region Local members

        /// <summary>
        /// Belongs to the caller and is not copied, so writing OptionCheckValue back into it after
        /// ShowDialog is visible to whoever passed it in.
        /// </summary>
        readonly MessageBoxExInfo _Info;
        /// <summary>
        /// Stays null until CloseWithResult runs. If it is still null after the dialog closes, no
        /// button result was recorded, for example when the window was closed from the title bar.
        /// </summary>
        private string _Result = null;

        #endregion

        #region Constructors

        /// <summary>
        /// Private so that instances come only from CreateWindow. InitializeComponent must run
        /// first because _Initialize uses the named elements it creates (lblText, img, spButtons,
        /// CheckBird).
        /// </summary>
        private CPcodeMessageBoxEx( MessageBoxExInfo i_info)
        {
            this.InitializeComponent();

            _Info = i_info;

            this._Initialize();
        }

        #endregion

        #region Methods

        private void _Initialize()
        {
            Title = _Info.Title;
            Text = _Info.Text;

            // Set owner if any. Don't relay on WPF SetOwner, becaue it won't
            // accept anything but a WPF window as owner.
            if (_Info.Owner != null)
            {
                Owner = _Info.Owner;
            }
            else if (this._Info.OwnerForm != null)
            {
                // The helper's Owner is a native handle, which lets a WinForms form own this WPF
                // window.
                var hostInteropHelper = new WindowInteropHelper(this);
                hostInteropHelper.Owner = this._Info.OwnerForm.Handle;
            }
            else
            {
                ///If there is no owner start position is set to be center of screen
                WindowStartupLocation = WindowStartupLocation.CenterScreen;
            }

            // An explicit Icon takes precedence over IconUri. If both are null,
            // GetImageSource(null) catches the failure and returns null, and the image is
            // collapsed.
            this._SetIcon( _Info.Icon ?? CPcodeMessageBoxEx.GetImageSource(_Info.IconUri));
            this._SetButtons( _Info.Buttons);

            /// Shows the option check box of the dialog
            if (_Info.UseOptionCheck)
                this.SetOptionCheck( _Info.OptionCheckValue, _Info.OptionCheckText);
        }

        /// <summary>
        /// Creates and shows a MessageWindow, and returns the
        /// result (which button that was clicked) when closed.
        /// </summary>        
        private string ShowDialogAndReturnResult()
        {
            // Must follow _Initialize, because the sound is chosen from img.Source as set by
            // _SetIcon.
            PlaySystemSound();
            ShowDialog();

            // Copied only after ShowDialog returns, so the value reflects what the user left
            // ticked. IsChecked is a nullable bool.
            _Info.OptionCheckValue = CheckBird.IsChecked;

            // The fallback result is also cached in _Result, so a second read returns the same
            // value.
            return this._Result ?? (this._Result = this._GetClickedButton().Result);

        }

        /// <summary>
        /// Play the corresponding system sound, ussing the image source as left.
        /// </summary>        
        private void PlaySystemSound()
        {
            // The checks run in order and a later match overwrites an earlier one. ImageSource
            // comparison is by reference, so a sound plays only when img.Source is the very object
            // a MessageBoxExIcons member returns; an image loaded from IconUri through
            // GetImageSource is a new BitmapImage. Example: MessageBoxExIcons.Error plays the Hand
            // sound, and an unmatched icon plays nothing.
            SystemSound sound = null;
            if (img.Source == MessageBoxExIcons.Asterisk || img.Source == MessageBoxExIcons.Information)
            {
                sound = SystemSounds.Asterisk;
            }

            if (img.Source == MessageBoxExIcons.Hand || img.Source == MessageBoxExIcons.Error)
            {
                sound = SystemSounds.Hand;
            }

            if (img.Source == MessageBoxExIcons.Exclamation || img.Source == MessageBoxExIcons.Warning)
            {
                sound = SystemSounds.Exclamation;
            }
            if (img.Source == MessageBoxExIcons.Question)
            {
                sound = SystemSounds.Question;
            }
            if ((img.Source == MessageBoxExIcons.Shield || img.Source == MessageBoxExIcons.WinLogo) || img.Source == MessageBoxExIcons.Application)
            {
                sound = SystemSounds.Beep;
            }

            if (sound != null) sound.Play();
        }

        /// <summary>
        /// Get the button whose result is used when the window closes without a click
        /// </summary>
        private MessageBoxExButton _GetClickedButton()
        {
            // Only Button children are considered, and each one's Tag holds the MessageBoxExButton
            // that _SetButtons stored. Preference order: the first button whose Default is false
            // (the cancel button), then the first whose Default is null, then the first whose
            // Default is true. Hidden buttons are included. Example: Yes(true) and No(false) gives
            // No; OK(true) and Help(null) gives Help.
            var matchButtonArray = new UIElement[spButtons.Children.Count];
            spButtons.Children.CopyTo(matchButtonArray, 0);

            var options = matchButtonArray.Where(c => c is Button).Select(b => (MessageBoxExButton)((Button)b).Tag);
            MessageBoxExButton msgBtn = options.FirstOrDefault(b => b.Default == false);
            if (msgBtn == null)
            {
                msgBtn = options.FirstOrDefault(c => !c.Default.HasValue);
            }
            if (msgBtn == null)
            {
                msgBtn = options.FirstOrDefault(b => b.Default.GetValueOrDefault());
            }
            return msgBtn;
        }

        /// <summary>
        /// Set the correct icon
        /// </summary>
        private void _SetIcon(ImageSource i_icon)
        {
            img.Source = i_icon;
            img.Visibility = i_icon == null ? Visibility.Collapsed : Visibility.Visible;
        }

        /// <summary>
        /// Maps to lblText, so _Initialize writes the message into the label and GetDebugText reads
        /// it back from there.
        /// </summary>
        private string Text
        {
            get { return lblText.Text; }
            set { lblText.Text = value; }
        }

        /// <summary>
        /// Adds the buttons neccesary for the asked options
        /// </summary>
        /// <param name="i_buttons">The buttons that owner asked to show</param>        
        private void _SetButtons(IEnumerable<MessageBoxExButton> i_buttons)
        {
            // A null or empty sequence falls back to MessageBoxExButtons.OK. Count() enumerates
            // the sequence once before the foreach enumerates it again.
            if (i_buttons == null || i_buttons.Count() == 0)
            {
                i_buttons = MessageBoxExButtons.OK;
            }

            // Counter used only to give buttons the names _Button1, _Button2 and so on, in input
            // order.
            int i = 1;

            foreach (MessageBoxExButton s_button in i_buttons)
            {
                Button _Button = new Button();
                _Button.MinWidth = 75;
                _Button.Height = 23;
                _Button.Margin = new Thickness(6, 0, 6, 0);
                _Button.Padding = new Thickness(0);

                Label _Label = new Label()
                {
                    Margin = new Thickness(3, 0, 3, 0),
                    Padding = new Thickness(0),
                    VerticalContentAlignment = VerticalAlignment.Center,
                    Content = s_button.Caption,
                    FontWeight = s_button.Strong ? FontWeights.Bold : FontWeights.Regular
                };

                _Button.Content = _Label;
                // A Default of true makes the button respond to Enter and false makes it respond
                // to Escape; null gives neither role.
                _Button.IsDefault = s_button.Default.GetValueOrDefault();
                _Button.IsCancel = s_button.Default == false;
                _Button.Visibility = s_button.Visible ? Visibility.Visible : Visibility.Collapsed;
                _Button.Name = "_Button" + i.ToString();
                _Button.Focusable = true;

                spButtons.Children.Add(_Button);

                // Replaces the margin assigned above, so every button ends up with 25 on each
                // side. The window padding is set to the same value on each pass.
                _Button.Margin = new Thickness(25, 25, 25, 25);
                this.Padding = new Thickness(5);
                _Button.Click += _Button_Click;
                // Holds the source MessageBoxExButton that _Button_Click, _GetClickedButton and
                // GetDebugText read back.
                _Button.Tag = s_button;

                i++;
            }


        }

        private void _Button_Click(object sender, RoutedEventArgs e)
        {
            Button clickedButton = (Button)sender;
            MessageBoxExButton msgBtn = (MessageBoxExButton)clickedButton.Tag;

            // When a callback is present, the window stays open; it closes only if the callback
            // closes it itself, for example by calling the public CloseWithResult.
            if (msgBtn.Callback != null)
                msgBtn.Callback();
            else
                this.CloseWithResult(msgBtn.Result);
        }

        /// <summary>
        /// Closes the window with the given result
        /// </summary>
        /// <param name="i_result">Result that should be sent</param>        
        public void CloseWithResult(string i_result)
        {
            // Recorded before Close so that ShowDialogAndReturnResult finds this result rather
            // than the fallback button's.
            this._Result = i_result;
            this.Close();
        }

        protected override void OnSourceInitialized(EventArgs i_e)
        {
            base.OnSourceInitialized(i_e);
        }

        protected override void OnKeyDown(KeyEventArgs i_e)
        {
            if (!i_e.Handled)
            {
                // Requires Escape with no modifier held, and closes with the same fallback result
                // used for a window closed without a click.
                if (Keyboard.Modifiers == ModifierKeys.None && i_e.Key == Key.Escape)
                {
                    this.CloseWithResult(this._GetClickedButton().Result);
                    i_e.Handled = true;
                }

                // Fires only when Ctrl is the sole modifier, and puts a plain-text rendering of
                // the dialog on the clipboard.
                if (Keyboard.Modifiers == ModifierKeys.Control && i_e.Key == Key.C)
                {
                    Clipboard.SetText(this.GetDebugText());
                    i_e.Handled = true;
                }
            }

            // Runs whether or not the keys above were handled, so base key processing still takes
            // place.
            base.OnKeyDown(i_e);
        }

        /// <summary>
        /// Settings the options check the message window is going to show.
        /// </summary>
        /// <param name="i_value">Initial value it should take</param>
        /// <param name="i_text">Custom text. Might be null.</param>
        private void SetOptionCheck(bool? i_value, string i_text)
        {
            CheckBird.IsChecked = i_value;
            CheckBird.Visibility = Visibility.Visible;
            // A null text falls back to CPcodeMessage.
            lblOptionText.Content = i_text ?? CPcodeMessageBoxEx.CPcodeMessage;
        }

        private string GetDebugText()
        {
            StringBuilder _sb = new StringBuilder();
            _sb.AppendLine("------------------------");
            _sb.AppendLine(this.Title);
            _sb.AppendLine("------------------------");
            _sb.AppendLine(this.Text);
            _sb.AppendLine("------------------------");
            // Hidden buttons are left out, and underscores are removed from each caption. For
            // example, a caption "_Yes" appears as "[ Yes ]", all on one line.
            foreach (Button item in this.spButtons.Children)
            {
                MessageBoxExButton _MessageBoxExButton = (MessageBoxExButton)item.Tag;
                if (!_MessageBoxExButton.Visible)
                    continue;
                _sb.AppendFormat("[ {0} ]", _MessageBoxExButton.Caption.Replace("_", string.Empty));
            }
            _sb.AppendLine();
            _sb.AppendLine("---------------------------");
            return _sb.ToString();
        }

        #endregion

        #region Events and Delegates
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
        }

        private void CheckBird_Checked(object sender, RoutedEventArgs e)
        {
            // Mirrors the box into CommonFunctions.CPcodeopenDialog, and the flag is then saved as
            // its string form, "True" or "False".
            if (CheckBird.IsChecked.Value == true)
                CommonFunctions.CPcodeopenDialog = true;
            else
                CommonFunctions.CPcodeopenDialog = false;
            // AddSetting takes the key from b.rs.CPcodefin, the CPcodeMessage text and the flag
            // string, and SaveSettings then persists it, so every toggle is saved at once.
            MainWindowVM.parserOS.AddSetting(b.rs.CPcodefin, CPcodeMessage, CommonFunctions.CPcodeopenDialog.ToString());
            MainWindowVM.parserOS.SaveSettings();
        }
        #endregion
    }
}

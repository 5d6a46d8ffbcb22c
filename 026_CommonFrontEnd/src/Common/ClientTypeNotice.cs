/*
 * Shows a modal WPF notice window and returns the Result string of the button the user chose.
 * Every static Show overload goes through the Create overloads, which build one MessageBoxExInfo.
 * The private constructor copies that info onto the named XAML controls: title, text, owner, icon,
 * buttons and an optional checkbox. ShowWrapper plays a sound for the icon, blocks in ShowDialog,
 * copies the checkbox state back into the info object and works out the result. Each generated
 * button keeps its MessageBoxExButton in Tag, which the click, Escape and Ctrl+C handling read
 * back.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Imaging;
using System.Windows.Interop;
using WindowsForm = System.Windows.Forms;

using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// ClientTypeNotice.xaml
    /// </summary>
    public partial class ClientTypeNotice : Window
    {
        /// <summary>
        /// Label text used for the option checkbox when OptionCheckText is null.
        /// </summary>
        private const string ShowAgainComment = "Don\'t show this message again";

        /// <summary>
        /// Set once by the constructor. ShowWrapper later writes OptionCheckValue back into this
        /// same object, so a caller that passed its own MessageBoxExInfo can read the checkbox
        /// state after Show returns.
        /// </summary>
        private MessageBoxExInfo _data = null;
        /// <summary>
        /// Stays null until CloseWithResult runs. If it is still null after the dialog closes, the
        /// window was shut without a button, and ShowWrapper falls back to the escape button's
        /// Result.
        /// </summary>
        private string _result = null;

        #region [ Constructor ]
        /// <summary>
        /// Instances come only from Create(MessageBoxExInfo). InitializeComponent must run before
        /// InternalInit, because InternalInit writes to the named XAML controls.
        /// </summary>
        private ClientTypeNotice(MessageBoxExInfo data)
        {
            this.InitializeComponent();
            this._data = data;
            this.InternalInit();

            // This attaches the private OnSourceInitialized(object, EventArgs) handler, not the
            // override of the same name. It centres the window again once a window handle exists.
            this.SourceInitialized += new EventHandler(OnSourceInitialized);
        }
        #endregion

        /// <summary>
        /// The owner is chosen in this order: a WPF Owner, then a WinForms OwnerForm, then no owner
        /// with centring on the screen.
        /// </summary>
        private void InternalInit()
        {
            this.Title = this._data.Title;
            this.Text = this._data.Text;

            if (null != this._data.Owner)
            {
                this.Owner = this._data.Owner;
            }
            else if (null != this._data.OwnerForm)
            {
                // A WinForms Form cannot be assigned to Window.Owner, so the owner is set at the
                // Win32 handle level instead.
                var interop = new WindowInteropHelper(this);
                interop.Owner = this._data.OwnerForm.Handle;
                this.CenterWindowOnUserScreen();
            }
            else
            {
                this.WindowStartupLocation = WindowStartupLocation.CenterScreen;
            }

            // An explicit ImageSource wins over IconUri. If both are missing, or the URI fails to
            // load, SetIcon receives null and hides the icon.
            this.SetIcon(this._data.Icon ?? GetImageSource(this._data.IconUri));
            this.Generate(this._data.Buttons);
            // When UseOptionCheck is false, SetCheck is never called, so the checkbox keeps
            // whatever state the XAML gives it.
            if (this._data.UseOptionCheck)
                this.SetCheck(this._data.OptionCheckValue, this._data.OptionCheckText);
        }

        /// <summary>
        /// 메세지박스를 표시하고, 클릭된 버튼의 Result 값을 리턴합니다.
        /// </summary>
        /// <returns>결과</returns>
        public static string Show(MessageBoxExInfo i_info) => ClientTypeNotice.Create(i_info).ShowWrapper();

        /// <summary>
        /// These shorthand overloads behave like Show(MessageBoxExInfo), with every part left out
        /// set to null. With no buttons the window falls back to the OK set in Generate, and with
        /// no icon no sound plays.
        /// </summary>
        public static string Show(string i_text, string i_title) => ClientTypeNotice.Create(i_text, i_title).ShowWrapper();
        public static string Show(Window i_owner, string i_text, string i_title) => ClientTypeNotice.Create(i_owner, i_text, i_title).ShowWrapper();
        public static string Show(WindowsForm.Form i_owner, string i_text, string i_title) => ClientTypeNotice.Create(i_owner, i_text, i_title).ShowWrapper();

        public static string Show(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons) => ClientTypeNotice.Create(i_text, i_title, i_buttons).ShowWrapper();
        public static string Show(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons).ShowWrapper();
        public static string Show(WindowsForm.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons).ShowWrapper();

        /// <summary>
        /// The pack URI is turned into an image by GetImageSource. A URI that fails to load quietly
        /// gives a window with no icon.
        /// </summary>
        public static string Show(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri) => ClientTypeNotice.Create(i_text, i_title, i_buttons, i_iconPackUri).ShowWrapper();
        public static string Show(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons, i_iconPackUri).ShowWrapper();
        public static string Show(WindowsForm.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons, i_iconPackUri).ShowWrapper();

        public static string Show(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon) => ClientTypeNotice.Create(i_text, i_title, i_buttons, i_icon).ShowWrapper();
        public static string Show(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons, i_icon).ShowWrapper();
        public static string Show(WindowsForm.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons, i_icon).ShowWrapper();

        /// <summary>
        /// Public so a button Callback can close the window, since OnClick does not close it when a
        /// Callback is set.
        /// </summary>
        public void CloseWithResult(string i_result)
        {
            this._result = i_result;
            this.Close();
        }
        #region WindowEvent
        protected override void OnSourceInitialized(EventArgs i_e)
        {
            base.OnSourceInitialized(i_e);
        }

        protected override void OnKeyDown(KeyEventArgs i_e)
        {
            // Both shortcuts run only if nothing earlier handled the key, and base.OnKeyDown is
            // still called afterwards.
            if (false == i_e.Handled)
            {
                // Escape with no modifier keys closes with the same result ShowWrapper would use
                // if the window were closed without a button.
                if (ModifierKeys.None == Keyboard.Modifiers && Key.Escape == i_e.Key)
                {
                    this.CloseWithResult(this.GetEscapeButton().Result);
                    i_e.Handled = true;
                }

                if (ModifierKeys.Control == Keyboard.Modifiers && Key.C == i_e.Key)
                {
                    // Copies a plain-text rendering of the title, text and visible button captions
                    // (see GetButtonString).
                    Clipboard.SetText(this.GetButtonString());
                    i_e.Handled = true;
                }
            }
            base.OnKeyDown(i_e);
        }
        #endregion

        #region [ Event ]
        private void OnClick(object sender, RoutedEventArgs e)
        {
            // Tag was filled in Generate with the MessageBoxExButton that produced this button.
            var button = (Button)sender;
            var data = (MessageBoxExButton)button.Tag;
            // A Callback replaces closing. The window stays open and _result stays unset unless
            // the callback calls CloseWithResult.
            if (null != data.Callback) data.Callback();
            else this.CloseWithResult(data.Result);
        }
        #endregion

        #region [ private Functions ]
        /// <summary>
        /// The (Window)null and (ImageSource)null casts pick the right overload. All of these
        /// chains end in one of the three five-argument Create methods.
        /// </summary>
        private static ClientTypeNotice Create(string i_text, string i_title) => ClientTypeNotice.Create((Window)null, i_text, i_title, null, (ImageSource)null);
        private static ClientTypeNotice Create(Window i_owner, string i_text, string i_title) => ClientTypeNotice.Create(i_owner, i_text, i_title, null, (ImageSource)null);
        private static ClientTypeNotice Create(WindowsForm.Form i_owner, string i_text, string i_title) => ClientTypeNotice.Create(i_owner, i_text, i_title, null, (ImageSource)null);

        private static ClientTypeNotice Create(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons) => ClientTypeNotice.Create((Window)null, i_text, i_title, i_buttons, (ImageSource)null);
        private static ClientTypeNotice Create(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons, (ImageSource)null);
        private static ClientTypeNotice Create(WindowsForm.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons, (ImageSource)null);

        private static ClientTypeNotice Create(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri) => ClientTypeNotice.Create((Window)null, i_text, i_title, i_buttons, ClientTypeNotice.GetImageSource(i_iconPackUri));
        private static ClientTypeNotice Create(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons, ClientTypeNotice.GetImageSource(i_iconPackUri));
        private static ClientTypeNotice Create(WindowsForm.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri) => ClientTypeNotice.Create(i_owner, i_text, i_title, i_buttons, ClientTypeNotice.GetImageSource(i_iconPackUri));

        private static ClientTypeNotice Create(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
        {
            var info = new MessageBoxExInfo() { Title = i_title, Text = i_text, Icon = i_icon, Buttons = i_buttons };
            return ClientTypeNotice.Create(info);
        }
        private static ClientTypeNotice Create(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
        {
            var info = new MessageBoxExInfo() { Owner = i_owner, Title = i_title, Text = i_text, Icon = i_icon, Buttons = i_buttons };
            return ClientTypeNotice.Create(info);
        }
        private static ClientTypeNotice Create(WindowsForm.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
        {
            var info = new MessageBoxExInfo() { OwnerForm = i_owner, Title = i_title, Text = i_text, Icon = i_icon, Buttons = i_buttons };
            return ClientTypeNotice.Create(info);
        }
        /// <summary>
        /// Single point where a window is built; the other Create overloads only assemble the info
        /// object.
        /// </summary>
        private static ClientTypeNotice Create(MessageBoxExInfo i_info)
        {
            return new ClientTypeNotice(i_info);
        }

        /// <summary>
        /// A null or empty sequence is replaced by MessageBoxExButtons.OK. Count() enumerates the
        /// sequence once before the foreach enumerates it again.
        /// </summary>
        private void Generate(IEnumerable<MessageBoxExButton> i_buttons)
        {
            if (null == i_buttons || 0 == i_buttons.Count())
            {
                i_buttons = MessageBoxExButtons.OK;
            }

            // Buttons are named Button1, Button2, … in the order of the sequence.
            var idx = 1;
            foreach (var button in i_buttons)
            {
                var btn = new Button()
                {
                    MinWidth = 75,
                    Height = 23,
                    Margin = new Thickness(6, 0, 6, 0),
                    Padding = new Thickness(0),
                    Content = new Label()
                    {
                        Margin = new Thickness(3, 0, 3, 0),
                        Padding = new Thickness(0),
                        VerticalContentAlignment = VerticalAlignment.Center,
                        Content = button.Caption,
                        FontWeight = (button.Strong) ? FontWeights.Bold : FontWeights.Regular,
                    },
                    IsDefault = button.Default ?? false,
                    IsCancel = button.Default == false,
                    Visibility = button.Visible ? Visibility.Visible : Visibility.Collapsed,
                    Name = $"Button{idx.ToString()}",
                    Focusable = true,
                };

                this.panelButtons.Children.Add(btn);
                // This overwrites the 6,0,6,0 margin set in the initializer, so every button ends
                // up with 25 on all sides.
                btn.Margin = new Thickness(25, 25, 25, 25);
                // Sets the same window padding on each pass; repeating it has no further effect.
                this.Padding = new Thickness(5);

                btn.Click += this.OnClick;
                // The source MessageBoxExButton is kept here for OnClick, GetEscapeButton and
                // GetButtonString.
                btn.Tag = button;
                idx++;
            }
        }

        private string ShowWrapper()
        {
            // The sound must play before ShowDialog, which blocks until the window closes.
            this.PlaySound();
            this.ShowDialog();
            // Copied back only after the dialog closes, so callers see the final checkbox state.
            this._data.OptionCheckValue = this.cb_isCheck.IsChecked;
            // Example: a window closed from its title bar with OK (Default true) and Cancel
            // (Default false) buttons returns Cancel's Result.
            return this._result ?? (this._result = this.GetEscapeButton().Result);
        }

        /// <summary>
        /// Matches icon.Source by reference against the MessageBoxExIcons members. The checks are
        /// separate ifs, so a later match would override an earlier one. A custom image or no icon
        /// plays nothing.
        /// </summary>
        private void PlaySound()
        {
            System.Media.SystemSound sound = null;
            if (this.icon.Source == MessageBoxExIcons.Asterisk || this.icon.Source == MessageBoxExIcons.Information)
            {
                sound = System.Media.SystemSounds.Asterisk;
            }
            if (this.icon.Source == MessageBoxExIcons.Hand || this.icon.Source == MessageBoxExIcons.Error)
            {
                sound = System.Media.SystemSounds.Hand;
            }
            if (this.icon.Source == MessageBoxExIcons.Exclamation || this.icon.Source == MessageBoxExIcons.Warning)
            {
                sound = System.Media.SystemSounds.Exclamation;
            }
            if (this.icon.Source == MessageBoxExIcons.Question)
            {
                sound = System.Media.SystemSounds.Question;
            }
            if (this.icon.Source == MessageBoxExIcons.Shield || this.icon.Source == MessageBoxExIcons.WinLogo || this.icon.Source == MessageBoxExIcons.Application)
            {
                sound = System.Media.SystemSounds.Beep;
            }

            if (null != sound) sound.Play();
        }

        /// <summary>
        /// Picks the result for Escape and for closing without a click. It takes the first button
        /// with Default false, then the first with Default null, then the first with Default true,
        /// and returns null if the panel has no buttons. Example: Yes (Default true) and No
        /// (Default null) gives No.
        /// </summary>
        private MessageBoxExButton GetEscapeButton()
        {
            // Copies the children into an array; each FirstOrDefault below enumerates the lazy
            // query over this snapshot again.
            UIElement[] rayTypeObjects = new UIElement[this.panelButtons.Children.Count];
            this.panelButtons.Children.CopyTo(rayTypeObjects, 0);
            var query = rayTypeObjects
                .Where(x => x is Button)
                .Select(x => (MessageBoxExButton)((Button)x).Tag);

            var ret = query.FirstOrDefault(x => false == x.Default);
            if (null == ret) ret = query.FirstOrDefault(x => null == x.Default);
            if (null == ret) ret = query.FirstOrDefault(x => x.Default ?? false);
            return ret;
        }

        private void SetIcon(ImageSource i_source)
        {
            this.icon.Source = i_source;
            // Collapsed rather than hidden, so a missing icon takes no layout space.
            this.icon.Visibility = (null != i_source) ? Visibility.Visible : Visibility.Collapsed;
        }

        /// <summary>
        /// Routes the message body to the txt_Contents text block.
        /// </summary>
        private string Text
        {
            set { this.txt_Contents.Text = value; }
            get { return this.txt_Contents.Text; }
        }

        private void SetCheck(bool? i_isChecked, string i_checkText)
        {
            // IsChecked is nullable, so a null OptionCheckValue leaves the box in its
            // indeterminate state.
            this.cb_isCheck.IsChecked = i_isChecked;
            this.cb_isCheck.Visibility = Visibility.Visible;
            this.tb_comment.Content = (i_checkText ?? ClientTypeNotice.ShowAgainComment);
        }

        /// <summary>
        /// Example output for title "T", text "M" and buttons "_OK" and "Cancel": three dashed
        /// lines around T and M, then "|OK||Cancel|", then a final dashed line.
        /// </summary>
        private string GetButtonString()
        {
            var builder = new System.Text.StringBuilder();
            builder.AppendLine("---------------------------");
            builder.AppendLine(this.Title);
            builder.AppendLine("---------------------------");
            builder.AppendLine(this.Text);
            builder.AppendLine("---------------------------");
            foreach (Button child in this.panelButtons.Children)
            {
                var tag = (MessageBoxExButton)child.Tag;
                // Collapsed buttons are left out of the copied text.
                if (false == tag.Visible) continue;
                // Underscores are dropped because WPF Labels treat "_" as an access-key marker
                // rather than showing it.
                builder.AppendFormat("|{0}|", tag.Caption.Replace(("_"), ""));
            }
            builder.AppendLine();
            builder.AppendLine("---------------------------");
            return builder.ToString();
        }


        /// <summary>
        /// Any exception, including one from a null or malformed URI, turns into a null result
        /// instead of being passed on.
        /// </summary>
        public static System.Windows.Media.ImageSource GetImageSource(string i_iconPackUri)
        {
            try
            {
                return new System.Windows.Media.Imaging.BitmapImage(new Uri(i_iconPackUri, UriKind.RelativeOrAbsolute));
            }
            catch
            {
                return null;
            }
        }
        #endregion

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
        }

        /// <summary>
        /// Copies the checkbox state into CommonFunctions.NoticeopenDialog and saves it at once
        /// through MainWindowVM.parser. This is separate from the OptionCheckValue that ShowWrapper
        /// returns to the caller.
        /// </summary>
        private void cb_isCheck_Checked(object sender, RoutedEventArgs e)
        {
            if (cb_isCheck.IsChecked.Value)
                CommonFunctions.NoticeopenDialog = true;
            else
                CommonFunctions.NoticeopenDialog = false;

            MainWindowVM.parser.AddSetting("NoticeopenDialog", "NoticeopenDialog", CommonFunctions.NoticeopenDialog.ToString());
            MainWindowVM.parser.SaveSettings();
        }

        /// <summary>
        /// Runs once the window handle exists. The OwnerForm path has already centred once in
        /// InternalInit, before the handle was created.
        /// </summary>
        private void OnSourceInitialized(object sender, EventArgs e)
        {
            this.CenterWindowOnUserScreen();
        }

        

    }
}

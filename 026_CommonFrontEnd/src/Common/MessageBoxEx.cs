/*
 * A modal WPF dialog stands in for the standard message box and returns the Result string of the
 * button that closed it. Every public Show overload passes through the CreateHelper chain into a
 * MessageBoxExInfo. The constructor then runs Initialize, which sets title, text, owner, icon,
 * buttons and the optional checkbox. ShowAndGetResult plays a sound matched to the icon, shows the
 * window modally, and returns _result, or the cancel button's result when no result was set. Each
 * Button keeps its MessageBoxExButton in Tag, and the click, Escape, copy and closing logic read
 * it back from there.
 */
namespace CommonFrontEnd.Common
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Input;
    using System.Windows.Interop;
    using System.Windows.Media;
    using System.Windows.Media.Imaging;
    using System.Windows.Threading;

    /// <summary>
    /// Interaction logic for MessageBoxEx.xaml
    /// </summary>
    public partial class MessageBoxEx : Window
    {
        /// <summary>
        /// The checkbox label used when the info supplies no text of its own.
        /// </summary>
        private const string ShowOptionCheck = "Don't show this message again";
        private MessageBoxExInfo _info;
        /// <summary>
        /// Set only by CloseWithResult. It stays null until a result is chosen, and both OnClosing
        /// and ShowAndGetResult test for that.
        /// </summary>
        private string _result;

        /// <summary>
        /// The constructor is private, so instances come only from CreateHelper.
        /// InitializeComponent must run before Initialize, because Initialize writes to the named
        /// XAML elements.
        /// </summary>
        private MessageBoxEx(MessageBoxExInfo info)
        {
            this.InitializeComponent();
            this._info = info;
            this.Initialize();
        }

        // initialize
        private void Initialize()
        {
            // set title and text
            this.Title = this._info.Title;
            // Goes through the private Text property into lblText.
            this.Text = this._info.Text;

            // set owner
            if (this._info.Owner != null)
            {
                // A WPF owner takes precedence over a WinForms form. With neither, the dialog is
                // centred on screen instead.
                this.Owner = this._info.Owner;
            }
            else if (this._info.OwnerForm != null)
            {
                // refer to https://msdn.microsoft.com/ja-jp/library/system.windows.interop.windowinteroperationhelper.owner(v=vs.110).aspx
                var helper = new WindowInteropHelper(this);
                // A WinForms form cannot be assigned to Window.Owner, so its native handle is
                // attached through the interop helper.
                helper.Owner = this._info.OwnerForm.Handle;
            }
            else
            {
                this.WindowStartupLocation = WindowStartupLocation.CenterScreen;
            }

            // set icon
            this.SetIcon(this._info.Icon ?? GetImageSource(this._info.IconUri));

            // set buttons
            SetButtons(this._info.Buttons);
            // Without UseOptionCheck the checkbox keeps its XAML state, but ShowAndGetResult still
            // copies its IsChecked back.
            if (this._info.UseOptionCheck) SetOptionCheck(this._info.OptionCheckValue, this._info.OptionCheckText);
        }


        /// <summary>
        /// Blocks until the dialog closes. The caller's info object receives the checkbox state in
        /// OptionCheckValue, which only this overload exposes, because the other overloads build
        /// their own info.
        /// </summary>
        public static string Show(MessageBoxExInfo i_info)
        {
            return CreateHelper(i_info).ShowAndGetResult();
        }

        /// <summary>
        /// The text comes before the title in every overload, unlike the order on the Window.
        /// </summary>
        public static string Show(string i_text, string i_title)
        {
            return CreateHelper(i_text, i_title).ShowAndGetResult();
        }

        public static string Show(Window i_owner, string i_text, string i_title)
        {
            return CreateHelper(i_owner, i_text, i_title).ShowAndGetResult();
        }

        /// <summary>
        /// This form of owner is attached through its handle rather than Window.Owner.
        /// </summary>
        public static string Show(System.Windows.Forms.Form i_owner, string i_text, string i_title)
        {
            return CreateHelper(i_owner, i_text, i_title).ShowAndGetResult();
        }

        public static string Show(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateHelper(i_text, i_title, i_buttons).ShowAndGetResult();
        }

        public static string Show(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons).ShowAndGetResult();
        }

        public static string Show(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons).ShowAndGetResult();
        }

        /// <summary>
        /// If creating the image from the pack URI throws, the result is a null icon, and the
        /// dialog shows no image and plays no sound.
        /// </summary>
        public static string Show(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateHelper(i_text, i_title, i_buttons, i_iconPackUri).ShowAndGetResult();
        }

        public static string Show(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons, i_iconPackUri).ShowAndGetResult();
        }

        public static string Show(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons, i_iconPackUri).ShowAndGetResult();
        }

        public static string Show(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, System.Windows.Media.ImageSource i_icon)
        {
            return CreateHelper(i_text, i_title, i_buttons, i_icon).ShowAndGetResult();
        }

        public static string Show(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, System.Windows.Media.ImageSource i_icon)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons, i_icon).ShowAndGetResult();
        }

        public static string Show(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, System.Windows.Media.ImageSource i_icon)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons, i_icon).ShowAndGetResult();
        }

        /// <summary>
        /// The result is stored before Close so that OnClosing can see it; a dialog with only Yes
        /// and No buttons refuses to close otherwise. A button Callback can call this to finish the
        /// dialog.
        /// </summary>
        public void CloseWithResult(string i_result)
        {
            this._result = i_result;
            this.Close();
        }

        protected override void OnSourceInitialized(EventArgs i_e)
        {
            base.OnSourceInitialized(i_e);
        }

        /// <summary>
        /// Escape with no modifiers closes with the cancel button's result. Ctrl+C copies a text
        /// form of the dialog. Both mark the event handled.
        /// </summary>
        protected override void OnKeyDown(KeyEventArgs i_e)
        {
            if (!i_e.Handled)
            {
                if (Keyboard.Modifiers == ModifierKeys.None && i_e.Key == Key.Escape)
                {
                    // SetButtons always adds at least one button, and every Default value matches
                    // one of GetCancelButton's searches, so a button is found.
                    CloseWithResult(this.GetCancelButton().Result);
                    i_e.Handled = true;
                }
                if (Keyboard.Modifiers == ModifierKeys.Control && i_e.Key == Key.C)
                {
                    Clipboard.SetText(this.GetMessageExceptResult());
                    i_e.Handled = true;
                }
            }
            base.OnKeyDown(i_e);
        }

        /// <summary>
        /// When a Callback is set, it runs in place of closing, and the dialog stays open unless
        /// the callback closes it.
        /// </summary>
        private void OnButtonClicked(object i_sender, RoutedEventArgs i_e)
        {
            var button = (Button)i_sender;
            var buttonInfo = (MessageBoxExButton)button.Tag;
            if (buttonInfo.Callback != null) buttonInfo.Callback(); else CloseWithResult(buttonInfo.Result);
        }

        private static MessageBoxEx CreateHelper(string i_text, string i_title)
        {
            // The casts pick the Window and ImageSource overloads for the null arguments. All
            // short forms end in the five-argument helpers.
            return CreateHelper((Window)null, i_text, i_title, null, (ImageSource)null);
        }

        private static MessageBoxEx CreateHelper(Window i_owner, string i_text, string i_title)
        {
            return CreateHelper(i_owner, i_text, i_title, null, (ImageSource)null);
        }

        private static MessageBoxEx CreateHelper(System.Windows.Forms.Form i_owner, string i_text, string i_title)
        {
            return CreateHelper(i_owner, i_text, i_title, null, (ImageSource)null);
        }

        private static MessageBoxEx CreateHelper(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateHelper((Window)null, i_text, i_title, i_buttons, (ImageSource)null);
        }

        private static MessageBoxEx CreateHelper(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons, (ImageSource)null);
        }

        private static MessageBoxEx CreateHelper(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons, (ImageSource)null);
        }

        private static MessageBoxEx CreateHelper(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateHelper((Window)null, i_text, i_title, i_buttons, GetImageSource(i_iconPackUri));
        }

        private static MessageBoxEx CreateHelper(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons, GetImageSource(i_iconPackUri));
        }

        private static MessageBoxEx CreateHelper(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
        {
            return CreateHelper(i_owner, i_text, i_title, i_buttons, GetImageSource(i_iconPackUri));
        }

        private static MessageBoxEx CreateHelper(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, System.Windows.Media.ImageSource i_icon)
        {
            // With no owner, Initialize centres the window on screen.
            var info = new MessageBoxExInfo { Title = i_title, Text = i_text, Icon = i_icon, Buttons = i_buttons };
            return CreateHelper(info);
        }

        private static MessageBoxEx CreateHelper(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, System.Windows.Media.ImageSource i_icon)
        {
            var info = new MessageBoxExInfo { Owner = i_owner, Title = i_title, Text = i_text, Icon = i_icon, Buttons = i_buttons };
            return CreateHelper(info);
        }

        private static MessageBoxEx CreateHelper(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, System.Windows.Media.ImageSource i_icon)
        {
            var info = new MessageBoxExInfo { OwnerForm = i_owner, Title = i_title, Text = i_text, Icon = i_icon, Buttons = i_buttons };
            return CreateHelper(info);
        }

        private static MessageBoxEx CreateHelper(MessageBoxExInfo i_info)
        {
            return new MessageBoxEx(i_info);
        }

        /// <summary>
        /// A null or empty list falls back to the single OK button. Default true makes the button
        /// IsDefault (Enter), false makes it IsCancel, and null makes it neither. Buttons are named
        /// btn1, btn2 and so on in list order, and hidden ones are still created and counted.
        /// </summary>
        private void SetButtons(IEnumerable<MessageBoxExButton> i_buttons)
        {
            if (i_buttons == null || i_buttons.Count() == 0)
            {
                i_buttons = MessageBoxExButtons.OK;
            }

            var number = 1;
            foreach (var button in i_buttons)
            {
                var frameworkElement = new Button
                {
                    MinWidth = 75,
                    Height = 23,
                    Margin = new Thickness(6, 0, 6, 0),
                    Padding = new Thickness(0),
                    Content = new Label
                    {
                        Margin = new Thickness(3, 0, 3, 0),
                        Padding = new Thickness(0),
                        VerticalContentAlignment = VerticalAlignment.Center,
                        Content = button.Caption,
                        FontWeight = button.Strong ? FontWeights.Bold : FontWeights.Regular
                    },
                    IsDefault = button.Default == true,
                    IsCancel = button.Default == false,
                    Visibility = button.Visible ? Visibility.Visible : Visibility.Collapsed,
                    Name = "btn" + number,
                    Focusable = true
                };
                this.stpnButtons.Children.Add(frameworkElement);
                // This replaces the 6,0,6,0 margin from the initializer with 25 on every side.
                frameworkElement.Margin = new Thickness(25, 25, 25, 25);
                this.Padding = new Thickness(5);
                frameworkElement.Click += this.OnButtonClicked;
                // The click handler, GetCancelButton, GetMessageExceptResult and OnClosing all
                // cast this Tag back to MessageBoxExButton.
                frameworkElement.Tag = button;
                number++;
            }
        }

        /// <summary>
        /// The sound plays before the window appears, and ShowDialog blocks until it closes.
        /// </summary>
        private string ShowAndGetResult()
        {
            this.PlaySound();
            this.ShowDialog();

            //Option check
            _info.OptionCheckValue = this.chkOptionCheck.IsChecked;
            // When closed without a chosen result, the cancel button's result is cached and
            // returned. For example, closing an OK-only box from the title bar returns OK.
            return this._result ?? (_result = this.GetCancelButton().Result);
        }

        /// <summary>
        /// The icon is compared by reference with the MessageBoxExIcons values, so a custom image
        /// plays nothing. The checks run in sequence and a later match overwrites an earlier one.
        /// </summary>
        private void PlaySound()
        {
            System.Media.SystemSound sound = null;
            if (this.imgIcon.Source == MessageBoxExIcons.Asterisk ||
                this.imgIcon.Source == MessageBoxExIcons.Information)
            {
                sound = System.Media.SystemSounds.Asterisk;
            }
            if (this.imgIcon.Source == MessageBoxExIcons.Hand ||
                this.imgIcon.Source == MessageBoxExIcons.Error)
            {
                sound = System.Media.SystemSounds.Hand;
            }
            if (this.imgIcon.Source == MessageBoxExIcons.Exclamation ||
                this.imgIcon.Source == MessageBoxExIcons.Warning)
            {
                sound = System.Media.SystemSounds.Exclamation;
            }
            if (this.imgIcon.Source == MessageBoxExIcons.Question)
            {
                sound = System.Media.SystemSounds.Question;
            }
            if (this.imgIcon.Source == MessageBoxExIcons.Shield ||
                this.imgIcon.Source == MessageBoxExIcons.WinLogo ||
                this.imgIcon.Source == MessageBoxExIcons.Application)
            {
                sound = System.Media.SystemSounds.Beep;
            }
            if (sound != null) sound.Play();
        }

        /// <summary>
        /// Hidden buttons are included. YesNoCancel yields Cancel, YesNo yields No because it is
        /// Default false, and OK yields OK through the Default true search.
        /// </summary>
        private MessageBoxExButton GetCancelButton()
        {
            //  サーチ順
            //  (1) Default = false
            //  (2) Default = null
            //  (3) Default = true

            var btns = stpnButtons.Children.Cast<UIElement>().Where(_ => _ is Button).Select(_ => (MessageBoxExButton)((Button)_).Tag);

            var ret = btns.FirstOrDefault(_ => _.Default == false);

            if (ret == null)
                ret = btns.FirstOrDefault(_ => _.Default == null);

            if (ret == null)
                ret = btns.FirstOrDefault(_ => _.Default == true);

            return ret;
        }

        private void SetIcon(ImageSource i_icon)
        {
            // A null source collapses the image so no space is reserved.
            this.imgIcon.Source = i_icon;
            this.imgIcon.Visibility = i_icon != null ? Visibility.Visible : Visibility.Collapsed;
        }

        private string Text
        {
            get { return this.lblText.Text; }
            set { this.lblText.Text = value; }
        }

        /// <summary>
        /// The checkbox is made visible, and the label falls back to ShowOptionCheck when the text
        /// is null.
        /// </summary>
        private void SetOptionCheck(bool? i_checked, string i_text)
        {
            this.chkOptionCheck.IsChecked = i_checked;
            this.chkOptionCheck.Visibility = System.Windows.Visibility.Visible;
            this.lblOptionCheck.Content = i_text ?? ShowOptionCheck;
        }

        /// <summary>
        /// Builds the Ctrl+C text from title, message and the visible button captions, with
        /// underscores stripped. For example, OKCancel ends with "確定(O)   キャンセル(C)   ".
        /// </summary>
        private string GetMessageExceptResult()
        {
            var message = new System.Text.StringBuilder();
            message.AppendLine("---------------------------");
            message.AppendLine(this.Title);
            message.AppendLine("---------------------------");
            message.AppendLine(this.Text);
            message.AppendLine("---------------------------");
            foreach (Button button in this.stpnButtons.Children)
            {
                var buttonInfo = (MessageBoxExButton)button.Tag;
                if (!buttonInfo.Visible)
                {
                    continue;
                }

                message.AppendFormat("{0}   ", buttonInfo.Caption.Replace("_", string.Empty));
            }

            message.AppendLine();
            message.AppendLine("---------------------------");
            return message.ToString();
        }

        #region "GetImageSource"
        /// <summary>
        /// Create ImageSource object from resources
        /// </summary>
        /// <param name="i_iconPackUri"> Relative or absolute path of resources. </param>
        /// <returns></returns>
        public static ImageSource GetImageSource(string i_iconPackUri)
        {
            try
            {
                return new BitmapImage(new Uri(i_iconPackUri, UriKind.RelativeOrAbsolute));
            }
            catch
            {
                // Not found. return empty object
                return null;
            }
        }
        #endregion

        /// <summary>
        /// Escape still works on a YesNo dialog, because the cancel button there is No, so _result
        /// is No before closing.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // When every button is Yes or No, closing is cancelled for every result except Yes or
            // No. This includes a close with no result, such as from the title bar.
            if (_result != MessageBoxExResults.Yes &&
                _result != MessageBoxExResults.No &&
                stpnButtons.Children.OfType<Button>().All(_ =>
                    ((MessageBoxExButton)_.Tag).Result == MessageBoxExResults.Yes ||
                    ((MessageBoxExButton)_.Tag).Result == MessageBoxExResults.No))
            {
                // 閉じないようにキャンセルする
                e.Cancel = true;
            }
        }

        /// <summary>
        /// Copies the checkbox state into the shared CommonFunctions.openDialog flag.
        /// </summary>
        private void chkOptionCheck_Checked(object sender, RoutedEventArgs e)
        {
            if (chkOptionCheck.IsChecked.Value)
                CommonFunctions.openDialog = true;
            else
                CommonFunctions.openDialog = false;

        }
    }
}

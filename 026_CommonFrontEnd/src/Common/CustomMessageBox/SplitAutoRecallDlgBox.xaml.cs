/*
 * A modal WPF dialog that shows a title, a text, an optional icon, a row of buttons and an
 * optional checkbox, and returns the result string of the button the user chose. Every static Show
 * overload goes through the createInstance chain, which gathers the arguments into one
 * MessageBoxExInfo. The constructor then applies that info to the named controls through init.
 * ShowInstance plays a system sound that matches the icon, blocks in ShowDialog, copies the
 * checkbox state back into the info and returns the stored result, or else the result of the
 * cancel-like button. ChangeTextHandle writes the auto-recall flag into CommonFunctions and saves
 * it through the main window's settings parser.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Media;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Interop;
using System.Windows.Media;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.Common.CustomMessageBox
{
	/// <summary>
	/// Interaction logic for SplitAutoRecallDlgBox.xaml
	/// </summary>
	public partial class SplitAutoRecallDlgBox : Window
	{


		#region Constant Vars

		/// <summary>
		/// Caption that CheckBox_Condition gives the checkbox label when the caller passes no
		/// OptionCheckText.
		/// </summary>
		const string idontshow = "Don't show this message again";

		#endregion

		/// <summary>
		/// The caller's info object, kept after construction so that ShowInstance can write the
		/// checkbox state back into it once the dialog closes.
		/// </summary>
		private MessageBoxExInfo _info;
		/// <summary>
		/// Null until CloseWithResult runs; ShowInstance treats null as "closed without a choice".
		/// </summary>
		private string _result;


		#region Init Function

		/// <summary>
		/// InitializeComponent must run before init, because init writes to the named controls it
		/// creates; the SourceInitialized hook runs WDInit once the window handle exists.
		/// </summary>
		public SplitAutoRecallDlgBox(MessageBoxExInfo i_info)
		{
			InitializeComponent();

			_info = i_info;

			init();
			SourceInitialized += WDInit;

		}
		#endregion

		#region Private Method

		private void init()
		{
			Title = _info.Title;
			Text = _info.Text;

			// Owner precedence: a WPF owner wins over a WinForms form, and the dialog is centered
			// on the screen only when neither is given.
			if (_info.Owner != null)
			{
				// WPF WINDOW OWNER "프로퍼티"방식
				Owner = _info.Owner;
			}

			else if (_info.OwnerForm != null)
			{
				// WPF WINDOW OWNER "윈도우 핸들"방식
				WindowInteropHelper helper = new WindowInteropHelper(this);
				// Setting the interop owner to the form's handle lets a WinForms form own this WPF
				// window, which has no WPF owner to point at.
				helper.Owner = _info.OwnerForm.Handle;
				this.CenterOfWinForm();
			}

			else
			{
				WindowStartupLocation = WindowStartupLocation.CenterScreen;
			}

			// 이미지별로 "사운드"가 다르므로 - 입력된 이미지에 사운드를 적용하자..
			Image_Condition(_info.Icon ?? GetImageSource(_info.IconUri));


			// 선택버튼
			Set_Buttute_Condition(_info.Buttons);

			// 체크박스
			if (_info.UseOptionCheck)
				CheckBox_Condition(_info.OptionCheckValue, _info.OptionCheckText);
		}
		#endregion

		/// <summary>
		/// Each overload builds the window through the matching createInstance and blocks in
		/// ShowInstance until the window closes.
		/// </summary>
		public static string Show(MessageBoxExInfo i_info)
		{
			return createInstance(i_info).ShowInstance();
		}

		public static string Show(string i_text, string i_title)
		{
			return createInstance(i_text, i_title).ShowInstance();
		}

		public static string Show(Window i_owner, string i_text, string i_title)
		{
			return createInstance(i_owner, i_text, i_title).ShowInstance();
		}

		public static string Show(System.Windows.Forms.Form i_owner, string i_text, string i_title)
		{
			return createInstance(i_owner, i_text, i_title).ShowInstance();
		}

		public static string Show(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
		{
			return createInstance(i_text, i_title, i_buttons).ShowInstance();
		}

		public static string Show(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons).ShowInstance();
		}

		public static string Show(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons).ShowInstance();
		}

		public static string Show(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
		{
			return createInstance(i_text, i_title, i_buttons, i_iconPackUri).ShowInstance();
		}

		public static string Show(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons, i_iconPackUri).ShowInstance();
		}

		public static string Show(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons, i_iconPackUri).ShowInstance();
		}

		public static string Show(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
		{
			return createInstance(i_text, i_title, i_buttons, i_icon).ShowInstance();
		}

		public static string Show(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons, i_icon).ShowInstance();
		}

		public static string Show(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons, i_icon).ShowInstance();
		}


		/// <summary>
		/// The result is stored before Close, so ShowInstance returns it instead of falling back to
		/// the cancel button.
		/// </summary>
		public void CloseWithResult(string i_result)
		{
			_result = i_result;
			Close();
		}

		protected override void OnSourceInitialized(EventArgs i_e)
		{
			base.OnSourceInitialized(i_e);
		}

		/// <summary>
		/// Escape with no modifiers closes with the cancel-like button's result, and Ctrl+C copies
		/// a text rendering of the dialog; both run only when no earlier handler marked the event
		/// handled.
		/// </summary>
		protected override void OnKeyDown(KeyEventArgs i_e)
		{
			if (!i_e.Handled)
			{
				if (Keyboard.Modifiers == ModifierKeys.None && i_e.Key == Key.Escape)
				{
					CloseWithResult(getCancelButton().Result);
					i_e.Handled = true;
				}

				if (Keyboard.Modifiers == ModifierKeys.Control && i_e.Key == Key.C)
				{
					Clipboard.SetText(getStringForClipboard());
					i_e.Handled = true;
				}
			}

			base.OnKeyDown(i_e);
		}

		/// <summary>
		/// The Tag holds the MessageBoxExButton set in Set_Buttute_Condition; a button with a
		/// Callback runs it and leaves the window open unless the callback closes it itself.
		/// </summary>
		private void onButtonClick(object sender, RoutedEventArgs e)
		{
			Button i_source = (Button)sender;
			MessageBoxExButton i_button = (MessageBoxExButton)i_source.Tag;

			if (i_button.Callback != null)
				i_button.Callback();
			else
				CloseWithResult(i_button.Result);
		}

		/// <summary>
		/// The null casts pick between the Window, Form and ImageSource overloads, which would
		/// otherwise be ambiguous for a bare null.
		/// </summary>
		private static SplitAutoRecallDlgBox createInstance(string i_text, string i_title)
		{
			return createInstance((Window)null, i_text, i_title, null, (ImageSource)null);
		}

		private static SplitAutoRecallDlgBox createInstance(Window i_owner, string i_text, string i_title)
		{
			return createInstance(i_owner, i_text, i_title, null, (ImageSource)null);
		}

		private static SplitAutoRecallDlgBox createInstance(System.Windows.Forms.Form i_owner, string i_text, string i_title)
		{
			return createInstance(i_owner, i_text, i_title, null, (ImageSource)null);
		}

		private static SplitAutoRecallDlgBox createInstance(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
		{
			return createInstance((Window)null, i_text, i_title, i_buttons, (ImageSource)null);
		}

		private static SplitAutoRecallDlgBox createInstance(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons, (ImageSource)null);
		}

		private static SplitAutoRecallDlgBox createInstance(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons, (ImageSource)null);
		}

		/// <summary>
		/// Icon URIs pass through GetImageSource, so a URI that cannot be loaded gives a dialog
		/// without an icon rather than an exception.
		/// </summary>
		private static SplitAutoRecallDlgBox createInstance(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
		{
			return createInstance((Window)null, i_text, i_title, i_buttons, GetImageSource(i_iconPackUri));
		}

		private static SplitAutoRecallDlgBox createInstance(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons, GetImageSource(i_iconPackUri));
		}

		private static SplitAutoRecallDlgBox createInstance(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, string i_iconPackUri)
		{
			return createInstance(i_owner, i_text, i_title, i_buttons, GetImageSource(i_iconPackUri));
		}

		/// <summary>
		/// No owner is set here, so init centers the window on the screen.
		/// </summary>
		private static SplitAutoRecallDlgBox createInstance(string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
		{

			MessageBoxExInfo info = new MessageBoxExInfo
			{
				Title = i_title,
				Text = i_text,
				Icon = i_icon,
				Buttons = i_buttons
			};

			return createInstance(info);
		}

		private static SplitAutoRecallDlgBox createInstance(Window i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
		{
			MessageBoxExInfo info = new MessageBoxExInfo
			{
				Owner = i_owner,
				Title = i_title,
				Text = i_text,
				Icon = i_icon,
				Buttons = i_buttons
			};

			return createInstance(info);
		}

		private static SplitAutoRecallDlgBox createInstance(System.Windows.Forms.Form i_owner, string i_text, string i_title, IEnumerable<MessageBoxExButton> i_buttons, ImageSource i_icon)
		{
			MessageBoxExInfo info = new MessageBoxExInfo
			{
				OwnerForm = i_owner,
				Title = i_title,
				Text = i_text,
				Icon = i_icon,
				Buttons = i_buttons
			};

			return createInstance(info);
		}

		/// <summary>
		/// All createInstance overloads end here; constructing the window runs init at once, before
		/// anything is shown.
		/// </summary>
		private static SplitAutoRecallDlgBox createInstance(MessageBoxExInfo i_info)
		{
			SplitAutoRecallDlgBox form = new SplitAutoRecallDlgBox(i_info);

			return form;
		}

		/// <summary>
		/// Null or empty input falls back to MessageBoxExButtons.OK. The tri-state Default maps as
		/// follows: true makes the button IsDefault, false makes it IsCancel, and null makes it
		/// neither.
		/// </summary>
		private void Set_Buttute_Condition(IEnumerable<MessageBoxExButton> i_buttons)
		{
			if (i_buttons == null || i_buttons.Count() == 0)
			{
				i_buttons = MessageBoxExButtons.OK;
			}

			int n = 1;
			// buttons
			foreach (var button in i_buttons)
			{
				// Example: a button with Default = false gives IsDefault = false and IsCancel =
				// true (false and HasValue); with Default = null both are false. Names run
				// buttons_1, buttons_2, and so on.
				Button btn = new Button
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
					IsDefault = button.Default.GetValueOrDefault(),
					IsCancel = button.Default.GetValueOrDefault() == false && button.Default.HasValue,
					Visibility = button.Visible ? Visibility.Visible : Visibility.Collapsed,
					Name = $"buttons_{n}",
					Focusable = true
				};

				_stpButtons.Children.Add(btn);

				// This replaces the margin set in the initializer, so each button ends up with 25
				// on every side.
				btn.Margin = new Thickness(25, 25, 25, 25);
				this.Padding = new Thickness(5);

				btn.Click += onButtonClick;
				btn.Tag = button;

				n++;
			}
		}

		/// <summary>
		/// The sound plays before ShowDialog, which blocks until the window closes; the checkbox
		/// state is copied back even when the checkbox stayed hidden.
		/// </summary>
		private string ShowInstance()
		{
			inintosnd();

			ShowDialog();

			_info.OptionCheckValue = _chkDontShowMessage.IsChecked;

#pragma warning disable IDE0034 // 'default' 식을 단순화할 수 있습니다.
			// If no button or key stored a result, for example when the title bar closed the
			// window, the cancel-like button's result is cached and returned.
			return _result ?? (_result = getCancelButton().Result);
#pragma warning restore IDE0034 // 'default' 식을 단순화할 수 있습니다.
		}

		/// <summary>
		/// Picks the sound by comparing the icon source with the MessageBoxExIcons values; a later
		/// match overwrites an earlier one, and a custom image matches none, so nothing plays.
		/// </summary>
		private void inintosnd()
		{
			SystemSound soundToPlay = null;

			if (_icon.Source == MessageBoxExIcons.Asterisk || _icon.Source == MessageBoxExIcons.Information)
			{
				soundToPlay = SystemSounds.Asterisk;
			}

			if (_icon.Source == MessageBoxExIcons.Hand || _icon.Source == MessageBoxExIcons.Error)
			{
				soundToPlay = SystemSounds.Hand;
			}

			if (_icon.Source == MessageBoxExIcons.Exclamation || _icon.Source == MessageBoxExIcons.Warning)
			{
				soundToPlay = SystemSounds.Exclamation;
			}

			if (_icon.Source == MessageBoxExIcons.Question)
			{
				soundToPlay = SystemSounds.Question;
			}

			if (_icon.Source == MessageBoxExIcons.Shield || _icon.Source == MessageBoxExIcons.WinLogo ||
				_icon.Source == MessageBoxExIcons.Application)
			{
				soundToPlay = SystemSounds.Beep;
			}

			if (soundToPlay != null)
				soundToPlay.Play();
		}

		/// <summary>
		/// Preference order: the first button with Default == false, then the first with no
		/// Default, then the first with Default == true. Example: Yes(true) and No(false) gives No;
		/// a single OK(true) gives OK. Hidden buttons are included.
		/// </summary>
		private MessageBoxExButton getCancelButton()
		{
			var sourceToArray = new UIElement[_stpButtons.Children.Count];
			_stpButtons.Children.CopyTo(sourceToArray, 0);
			var buttons = sourceToArray.Where(x => x is Button).Select(x => (MessageBoxExButton)((Button)x).Tag);

			var button = buttons.FirstOrDefault(x => x.Default == false && x.Default.HasValue);
			if (button == null)
			{
				button = buttons.FirstOrDefault(x => !x.Default.HasValue);
			}

			if (button == null)
			{
				button = buttons.FirstOrDefault(x => x.Default == true);
			}

			return button;
		}

		// icon
		private void Image_Condition(ImageSource i_icon)
		{
			// A null source also collapses the image, so no empty space is left for it.
			_icon.Source = i_icon;
			_icon.Visibility = i_icon != null ? Visibility.Visible : Visibility.Collapsed;
		}

		// text
		private string Text
		{
			set
			{
				_txtDescription.Text = value;
			}

			get
			{
				return _txtDescription.Text;
			}
		}

		// check
		private void CheckBox_Condition(bool? i_isChecked, string i_text)
		{
			// IsChecked is nullable, so the caller's null passes through as the checkbox's
			// indeterminate state.
			_chkDontShowMessage.IsChecked = i_isChecked;
			_chkDontShowMessage.Visibility = Visibility.Visible;
			_lblCheckBox.Content = i_text ?? idontshow;
		}

		// stringClipboard
		private string getStringForClipboard()
		{
			StringBuilder builder = new StringBuilder();
			builder.AppendLine("---------------------------");
			builder.AppendLine(Title);
			builder.AppendLine("---------------------------");
			builder.AppendLine(Text);
			builder.AppendLine("---------------------------");

			foreach (Button item in _stpButtons.Children)
			{
				MessageBoxExButton md = (MessageBoxExButton)item.Tag;

				if (!md.Visible)
				{
					continue;
				}

				builder.AppendFormat("[{0}]   ", md.Caption.Replace("_", ""));
			}

			builder.AppendLine();
			builder.AppendLine("---------------------------");

			return builder.ToString();
		}

		/// <summary>
		/// Any failure, including a null or malformed URI or an image that cannot be loaded,
		/// returns null instead of throwing.
		/// </summary>
		public static ImageSource GetImageSource(string i_iconPackUri)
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

		protected override void OnClosing(CancelEventArgs e)
		{
			base.OnClosing(e);
		}

		/// <summary>
		/// Checking sets both the CommonFunctions flag and the DoNotShowSettingVM flag, while
		/// unchecking clears only the CommonFunctions flag. Either way the flag is saved as "True"
		/// or "False" under Setting/ChkSplitAutoRecall.
		/// </summary>
		private void ChangeTextHandle(object sender, RoutedEventArgs e)
		{
			if (this._chkDontShowMessage.IsChecked.Value)
			{
				CommonFunctions.SplitAutoRecallDialog = true;
				DoNotShowSettingVM.GetInstance.ChkAutoRecall = true;
			}
			else CommonFunctions.SplitAutoRecallDialog = false;

			MainWindowVM.parser.AddSetting("Setting", "ChkSplitAutoRecall", CommonFunctions.SplitAutoRecallDialog.ToString());
			MainWindowVM.parser.SaveSettings();
		}

		/// <summary>
		/// Centering is repeated after SourceInitialized, when the window handle and its actual
		/// size are available.
		/// </summary>
		private void WDInit(object sender, EventArgs e)
		{
			this.CenterOfWinForm();
		}
	}


}

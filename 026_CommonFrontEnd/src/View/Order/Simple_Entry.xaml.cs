/*
 * An order-entry window that takes its data context from OrderEntryVM.GetInstance and is owned by
 * the application's main window. Closing only hides it and hands focus back to the owner, so the
 * same window object can be shown again. On load, three entry fields are set to convert typed
 * letters to upper case. A key handler caps one combo box's text length, and each mouse press
 * re-registers the window in the shared window dictionary.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using CommonFrontEnd.Common;
using System.ComponentModel;
using System.Collections;

namespace CommonFrontEnd.View.Order
{ 
    /// <summary>
    /// 오더입력창
    /// </summary>
    public partial class NormalOrderEntry : TitleBarHelperClass
    {
        public NormalOrderEntry()
        {
            this.InitializeComponent();

            DataContext = ViewModel.Order.OrderEntryVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += Window_SourceInitialized;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close keeps the window object alive; it is hidden further down
            // instead.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            // The owner is enabled again and reactivated so that input returns to it after this
            // window hides.
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            ViewModel.MainWindowVM.FocusOnMainWindow();
        }


        private void Window_Loaded(object sender, RoutedEventArgs e)
        {
            ((TextBox)cmbTemplatedEntry.Template.FindName(b.wn.쌋쌣(), cmbTemplatedEntry)).CharacterCasing = CharacterCasing.Upper;
            txtUpperCaseEntry.CharacterCasing = CharacterCasing.Upper;
            txtUpperCaseNote.CharacterCasing = CharacterCasing.Upper;
        }

        public static IEnumerable<T> FindVisualChildren<T>(DependencyObject depObj) where T : DependencyObject
        {
           
            if (depObj != null)
            {
                // The search is depth-first: each matching child is yielded before its own
                // descendants, and a null root yields nothing.
                for (int i = 0; i < VisualTreeHelper.GetChildrenCount(depObj); i++)
                {
                    DependencyObject child = VisualTreeHelper.GetChild(depObj, i);
                    if (child != null && child is T)
                    {
                        yield return (T)child;
                    }

                    foreach (T childOfChild in FindVisualChildren<T>(child))
                    {
                        yield return childOfChild;
                    }
                }
            }
        }
     
        private void ComboBox_KeyDown(object sender, KeyEventArgs e)
        {
            if (!(e.Key is Key.Return))
            {
                ComboBox com = sender as ComboBox;
                com.IsDropDownOpen = false;
                if (com.Name == b.wn.슨슮())
                {
                    // Keys are only blocked once cmbLengthLimited holds more than 8 characters. At
                    // 9 characters, any key except Return or Backspace is marked handled and
                    // dropped; at 8 characters, every key still passes.
                    if (cmbLengthLimited.Text.Length <= 8)
                    {
                        return;
                    }
                    if (e.Key == Key.Back)
                    {
                        return;
                    }
                    e.Handled = true;
                }
                
            }
        }

        private void Window_MouseButtonDown(object sender, MouseButtonEventArgs e)
        {
            // The entry is removed first and then added again.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void Window_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}

using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The open windows of the front end (by name), the place each window had when it was last
    /// closed or hidden, and the keyboard helpers that the screens share. No field or lambda of
    /// this class has a WPF type, so that the class also loads where WPF can't (Mono).
    /// </summary>
    public static partial class CommonFunctions
    {
        public static Dictionary<string, object> WindowsDict = new Dictionary<string, object>();
        private static readonly Dictionary<string, Rect> windowsLocation = new Dictionary<string, Rect>();

        public static bool openDialog;
        public static bool CPcodeopenDialog;
        public static bool NoticeopenDialog;
        public static bool SplitAutoRecallDialog;

        /// <summary>
        /// Runs a step of a job that updates the screens (their view models or windows). Where the
        /// screens' types can't load (WPF under Mono) the step is skipped and the job goes on.
        /// </summary>
        public static void ScreenUpdate(Action update)
        {
            try
            {
                update();
            }
            catch (Exception ex) when (ex is TypeLoadException || ex is BadImageFormatException || ex is FileNotFoundException)
            {
            }
        }

        private static string WindowKey(Window window)
        {
            return string.IsNullOrEmpty(window.Name) ? window.GetType().Name : window.Name;
        }

        public static void AddInWindowsDict(Window window)
        {
            if (window == null) return;
            lock (WindowsDict)
                WindowsDict[WindowKey(window)] = window;
        }

        public static void RemoveFromWindowsDict(string name)
        {
            if (string.IsNullOrEmpty(name)) return;
            lock (WindowsDict)
                WindowsDict.Remove(name);
        }

        /// <summary>
        /// Stores the window's place, so that it opens there the next time.
        /// </summary>
        public static void SetWindowsLocation(Window window)
        {
            if (window == null || window.WindowState != WindowState.Normal) return;
            lock (windowsLocation)
                windowsLocation[WindowKey(window)] = new Rect(window.Left, window.Top, window.ActualWidth, window.ActualHeight);
        }

        /// <summary>
        /// Puts the window where it was last stored; a window never stored keeps its own place.
        /// </summary>
        public static void GetWindowsLocation(Window window)
        {
            Rect place;
            if (window == null) return;
            lock (windowsLocation)
                if (!windowsLocation.TryGetValue(WindowKey(window), out place)) return;
            window.Left = place.Left;
            window.Top = place.Top;
            if (place.Width > 0 && window.ResizeMode != ResizeMode.NoResize)
            {
                window.Width = place.Width;
                window.Height = place.Height;
            }
        }

        public static void GetWindowsLocationForTradeTicker(Window window)
        {
            GetWindowsLocation(window);
        }

        public static void OnLocationChanged(object window)
        {
            SetWindowsLocation(window as Window);
        }

        public static void CloseWindowsOnEscape(object window)
        {
            Window toClose = window as Window;
            if (toClose == null && Application.Current != null)
                foreach (Window open in Application.Current.Windows)
                    if (open.IsActive)
                        toClose = open;
            toClose?.Close();
        }

        /// <summary>
        /// Tab from the grid goes to the first of the given controls, and from each control to the
        /// next one; Tab on the last goes back to the grid.
        /// </summary>
        public static void SubscribeDatagridKeyEvents(DataGrid grid, params UIElement[] controls)
        {
            if (grid == null) return;
            List<UIElement> ring = new List<UIElement> { grid };
            foreach (UIElement control in controls ?? new UIElement[0])
                if (control != null && !ring.Contains(control))
                    ring.Add(control);
            for (int i = 0; i < ring.Count; i++)
            {
                UIElement next = ring[(i + 1) % ring.Count];
                ring[i].PreviewKeyDown += (sender, e) =>
                {
                    if (e.Key == Key.Tab && Keyboard.Modifiers == ModifierKeys.None && ring.Count > 1)
                    {
                        next.Focus();
                        e.Handled = true;
                    }
                };
            }
        }

        /// <summary>
        /// Shows or hides the grid's lines; the menu header is given the state a next click sets.
        /// </summary>
        public static void EnableDisableGridLine(DataGrid grid, ref string header)
        {
            if (grid == null) return;
            grid.GridLinesVisibility = grid.GridLinesVisibility == DataGridGridLinesVisibility.None ? DataGridGridLinesVisibility.All : DataGridGridLinesVisibility.None;
            header = (grid.GridLinesVisibility == DataGridGridLinesVisibility.None ? DataGridGridLinesVisibility.All : DataGridGridLinesVisibility.None).ToString();
        }

        /// <summary>
        /// Home selects the first row of the grid and End the last.
        /// </summary>
        public static void HomeEndSelection(DataGrid grid, string key)
        {
            if (grid == null || grid.Items.Count == 0) return;
            int index = key == Key.Home.ToString() ? 0 : key == Key.End.ToString() ? grid.Items.Count - 1 : -1;
            if (index < 0) return;
            grid.SelectedIndex = index;
            grid.ScrollIntoView(grid.Items[index]);
        }

        public static void WindowComingSoonMSG(string windowName)
        {
            MessageBox.Show(windowName, windowName, MessageBoxButton.OK, MessageBoxImage.Information);
        }
    }
}

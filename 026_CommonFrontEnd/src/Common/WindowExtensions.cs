/*
 * Extension methods that change WPF windows through Win32 calls and WPF properties: title-bar
 * buttons, size limits, centring, focus, dragging, a blocked maximize and blocked clipboard
 * commands. Style changes all go through SetStyle, which reads a style word with GetWindowLong,
 * adds and removes bits, writes it back and forces the frame to be redrawn. SetStyle and
 * HookWindowProcedure act on the native handle, which WindowInteropHelper reports as zero until
 * the window has been created. Many public names forward to a single method, so changing that
 * method changes every alias. InvokeMouseDown and PreventCommandExecution attach handlers that
 * stay on the window, and each further call adds another one.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Input;
using System.Windows.Interop;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Title-bar and placement settings of the front end's windows, applied once a window has its
    /// handle (SourceInitialized).
    /// </summary>
    public static class WindowExtensions
    {
        /// <summary>
        /// Indexes for GetWindowLong and SetWindowLong: -16 selects the window style and -20 the
        /// extended style.
        /// </summary>
        private const int GWL_STYLE = -16, GWL_EXSTYLE = -20;
        /// <summary>
        /// Style bits: 0x10000 is the maximize box and 0x20000 the minimize box in the normal
        /// style; 0x1 is the dialog-modal-frame bit of the extended style.
        /// </summary>
        private const int WS_MAXIMIZEBOX = 0x10000, WS_MINIMIZEBOX = 0x20000, WS_EX_DLGMODALFRAME = 0x1;
        private const int SWP_NOSIZE = 0x1, SWP_NOMOVE = 0x2, SWP_NOZORDER = 0x4, SWP_FRAMECHANGED = 0x20;
        /// <summary>
        /// WM_SYSCOMMAND carries the system-menu command in wParam; SC_MAXIMIZE is the command that
        /// HookWindowProcedure compares against.
        /// </summary>
        private const int WM_SYSCOMMAND = 0x112, SC_MAXIMIZE = 0xF030;

        [DllImport("user32.dll")]
        private static extern int GetWindowLong(IntPtr hwnd, int index);

        [DllImport("user32.dll")]
        private static extern int SetWindowLong(IntPtr hwnd, int index, int newStyle);

        [DllImport("user32.dll")]
        private static extern bool SetWindowPos(IntPtr hwnd, IntPtr hwndInsertAfter, int x, int y, int width, int height, uint flags);

        private static void SetStyle(Window window, int index, int set, int clear)
        {
            IntPtr hwnd = new WindowInteropHelper(window).Handle;
            // The set bits are added before the clear bits are removed, so a bit named in both
            // ends up cleared. For example, a style that has both boxes, passed with clear =
            // 0x30000, loses both boxes and keeps every other bit.
            SetWindowLong(hwnd, index, (GetWindowLong(hwnd, index) | set) & ~clear);
            // No move, size or z-order change is made; SWP_FRAMECHANGED makes Windows recompute
            // the frame. Without this call the title bar can go on showing the old buttons until
            // the next redraw.
            SetWindowPos(hwnd, IntPtr.Zero, 0, 0, 0, 0, SWP_NOMOVE | SWP_NOSIZE | SWP_NOZORDER | SWP_FRAMECHANGED);
        }

        // The window-place helpers of CommonFunctions, also called on the window itself.
        public static void SetWindowsLocation(this Window window) => CommonFunctions.SetWindowsLocation(window);

        public static void GetWindowsLocation(this Window window) => CommonFunctions.GetWindowsLocation(window);

        public static void GetWindowsLocationForTradeTicker(this Window window) => CommonFunctions.GetWindowsLocationForTradeTicker(window);

        public static void AddInWindowsDict(this Window window) => CommonFunctions.AddInWindowsDict(window);

        public static void HideMinimizeAndMaximizeButtons(this Window window) => SetStyle(window, GWL_STYLE, 0, WS_MINIMIZEBOX | WS_MAXIMIZEBOX);

        /// <summary>
        /// HideMinMaxButtons, ApplyWindowStyle, SetWindowStyle, ApplyWindowSettings and FixWindow
        /// all forward to HideMinimizeAndMaximizeButtons, so a change to that method changes each
        /// of them.
        /// </summary>
        public static void HideMinMaxButtons(this Window window) => HideMinimizeAndMaximizeButtons(window);

        public static void ApplyWindowStyle(this Window window) => HideMinimizeAndMaximizeButtons(window);

        public static void SetWindowStyle(this Window window) => HideMinimizeAndMaximizeButtons(window);

        public static void ApplyWindowSettings(this Window window) => HideMinimizeAndMaximizeButtons(window);

        public static void FixWindow(this Window window) => HideMinimizeAndMaximizeButtons(window);

        public static void RemoveMinimizeButton(this Window window) => SetStyle(window, GWL_STYLE, 0, WS_MINIMIZEBOX);

        public static void EnableMaximizeAndMinimize(this Window window) => SetStyle(window, GWL_STYLE, WS_MINIMIZEBOX | WS_MAXIMIZEBOX, 0);

        /// <summary>
        /// Only sets the dialog-modal-frame bit of the extended style and refreshes the frame.
        /// </summary>
        public static void RemoveIcon(this Window window) => SetStyle(window, GWL_EXSTYLE, WS_EX_DLGMODALFRAME, 0);

        /// <summary>A maximized window keeps the taskbar visible.</summary>
        public static void SetMaximizedBounds(this Window window)
        {
            window.MaxWidth = SystemParameters.WorkArea.Width;
            window.MaxHeight = SystemParameters.WorkArea.Height;
        }

        public static void FixWindowsToTaskBar(this Window window) => SetMaximizedBounds(window);

        public static void SetOriginalSize(this Window window)
        {
            // Manual stops WPF from resizing the window to fit its content, so sizes set
            // afterwards are kept.
            window.SizeToContent = SizeToContent.Manual;
            SetMaximizedBounds(window);
        }

        public static void SetSmallerSize(this Window window)
        {
            SetMaximizedBounds(window);
            // The halves are taken after MaxWidth and MaxHeight have been set from the work area.
            // A 1920×1040 work area gives a 960×520 window.
            window.Width = window.MaxWidth / 2;
            window.Height = window.MaxHeight / 2;
        }

        public static void RestoreWindowState(this Window window) => window.WindowState = WindowState.Normal;

        public static void CenterWindowOnUserScreen(this Window window)
        {
            Rect area = SystemParameters.WorkArea;
            // Before layout, ActualWidth is 0, so the set Width is used instead. With a work area
            // at Left 0 and 1920 wide, an 800-wide window gets Left (1920 − 800) / 2 = 560.
            // WorkArea is the primary display's.
            window.Left = area.Left + (area.Width - (window.ActualWidth > 0 ? window.ActualWidth : window.Width)) / 2;
            window.Top = area.Top + (area.Height - (window.ActualHeight > 0 ? window.ActualHeight : window.Height)) / 2;
        }

        public static void CenterOfWinForm(this Window window) => CenterWindowOnUserScreen(window);

        public static void SetSizeAndLocation(this Window window)
        {
            window.SizeToContent = SizeToContent.WidthAndHeight;
            CenterWindowOnUserScreen(window);
        }

        public static void FixForceFocus(this Window window)
        {
            window.Activate();
            window.Focus();
        }

        /// <summary>A window without a title bar is moved by dragging it with the left button.</summary>
        public static void InvokeMouseDown(this Window window) =>
            window.MouseLeftButtonDown += (s, e) => { if (e.ButtonState == MouseButtonState.Pressed) window.DragMove(); };

        /// <summary>The window cannot be maximized from its system menu or title bar.</summary>
        public static void HookWindowProcedure(this Window window) =>
            HwndSource.FromHwnd(new WindowInteropHelper(window).Handle)?.AddHook((IntPtr hwnd, int msg, IntPtr w, IntPtr l, ref bool handled) =>
            {
                // The low four bits of wParam are used by the system, so they are masked off
                // before the comparison. Setting handled stops the default handling, so the
                // maximize never takes place.
                if (msg == WM_SYSCOMMAND && (w.ToInt32() & 0xFFF0) == SC_MAXIMIZE) handled = true;
                return IntPtr.Zero;
            });

        /// <summary>Copy, cut and paste are not carried out in the window (entered secrets stay in it).</summary>
        public static void PreventCommandExecution(this Window window) =>
            CommandManager.AddPreviewCanExecuteHandler(window, (s, e) =>
            {
                if (e.Command == ApplicationCommands.Copy || e.Command == ApplicationCommands.Cut || e.Command == ApplicationCommands.Paste)
                {
                    // Setting Handled keeps the query from reaching other handlers, so copy, cut
                    // and paste stay disabled for keyboard shortcuts and menus alike.
                    e.CanExecute = false;
                    e.Handled = true;
                }
            });
    }
}

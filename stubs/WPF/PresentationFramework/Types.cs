// Stands in for WPF's PresentationFramework under Mono, which has no WPF: only the types that the
// program's classes name in their fields, base classes and handlers, so that those classes load.
// WPF does not run here: making any of its elements or an application fails (see PresentationCore).
using System.Globalization;
using System.Reflection;

[assembly: AssemblyVersion("4.0.0.0")]

namespace System.Windows
{
    public class FrameworkElement : UIElement
    {
        public event RoutedEventHandler Loaded;
    }
    public class Window : System.Windows.Controls.ContentControl
    {
        public event EventHandler Activated;
        public event System.ComponentModel.CancelEventHandler Closing;
        public event EventHandler Closed;
        /// <summary>
        /// Each of these four throws NotSupportedException in this stub, whereas WPF shows, closes
        /// or activates the window.
        /// </summary>
        public void Show() => throw Wpf.NotHere();
        public bool? ShowDialog() => throw Wpf.NotHere();
        public void Close() => throw Wpf.NotHere();
        public bool Activate() => throw Wpf.NotHere();
        /// <summary>
        /// Nothing sets this property, so it is always false in this stub; in WPF it is true while
        /// the window is the active one.
        /// </summary>
        public bool IsActive { get; }
    }

    public class Application : System.Windows.Threading.DispatcherObject
    {
        public Application() => throw Wpf.NotHere();
    }

    public enum MessageBoxButton { OK = 0, OKCancel = 1, YesNoCancel = 3, YesNo = 4 }
    public enum MessageBoxImage { None = 0, Question = 32 }
    public enum MessageBoxResult { None = 0, OK = 1, Cancel = 2, Yes = 6, No = 7 }

    public static class MessageBox
    {
        /// <summary>
        /// Both overloads throw in this stub, whereas WPF shows the message box and returns the
        /// button the user pressed.
        /// </summary>
        public static MessageBoxResult Show(string text) => throw Wpf.NotHere();
        public static MessageBoxResult Show(string text, string caption, MessageBoxButton button, MessageBoxImage icon) => throw Wpf.NotHere();
    }
}

namespace System.Windows.Interop
{
    public sealed class WindowInteropHelper
    {
        public WindowInteropHelper(Window window) => throw Wpf.NotHere();
        public IntPtr Owner { get; set; }
        public IntPtr Handle => IntPtr.Zero;
    }
}

namespace System.Windows.Data
{
    public interface IValueConverter
    {
        object Convert(object value, Type targetType, object parameter, CultureInfo culture);
        object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture);
    }
}

namespace System.Windows.Shapes
{
    public abstract class Shape : FrameworkElement { }
    public sealed class Ellipse : Shape { }
}

namespace System.Windows.Controls
{
    public class Control : FrameworkElement { }
    public class ContentControl : Control { }
    public class UserControl : ContentControl { }
    public class Label : ContentControl { }
    public class Button : ContentControl { }
    public class ItemsControl : Control { }
    public class ComboBox : System.Windows.Controls.Primitives.Selector
    {
        public string Text { get; set; }
    }
    public class ListBox : System.Windows.Controls.Primitives.Selector { }
    public class MenuItem : ItemsControl { }
    public class ContextMenu : ItemsControl { }
    public class DataGrid : System.Windows.Controls.Primitives.Selector { }
    public class TabControl : ItemsControl { }
    public class TextBox : Control { }
    public class DatePicker : Control { }
    public class Panel : FrameworkElement { }
    public class Grid : Panel { }
    public class Decorator : FrameworkElement { }
    public class Border : Decorator { }
    public class TextBlock : FrameworkElement { }
    public class Image : FrameworkElement { }
}

namespace System.Windows.Controls.Primitives
{
    public class Selector : ItemsControl
    {
        public int SelectedIndex { get; set; }
    }
}

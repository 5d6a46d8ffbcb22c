// Stands in for WPF's PresentationCore under Mono, which has no WPF: only the types that the
// program's classes name in their fields, base classes and handlers, so that those classes load.
// WPF does not run here: making any of its elements fails, and the hosting code skips the WPF part.
using System.Reflection;

[assembly: AssemblyVersion("4.0.0.0")]

namespace System.Windows
{
    /// <summary>The failure of every WPF element here.</summary>
    public static class Wpf
    {
        public static NotSupportedException NotHere() => new NotSupportedException("WPF does not run under Mono");
    }

    public class UIElement : System.Windows.Media.Visual
    {
        public Visibility Visibility { get; set; }
        public bool Focus() => false;
    }
    public enum Visibility { Visible = 0, Hidden = 1, Collapsed = 2 }

    public class RoutedEventArgs : EventArgs { }
    public delegate void RoutedEventHandler(object sender, RoutedEventArgs e);
}

namespace System.Windows.Media
{
    public abstract class Visual : DependencyObject
    {
        protected Visual() => throw Wpf.NotHere();
    }

    public abstract class Brush : DependencyObject
    {
        protected Brush() => throw Wpf.NotHere();
    }

    public abstract class ImageSource : DependencyObject
    {
        protected ImageSource() => throw Wpf.NotHere();
    }

    public class FontFamily
    {
        public FontFamily() => throw Wpf.NotHere();
    }

    public struct Color
    {
        public byte A, R, G, B;
    }
}

namespace System.Windows.Interop
{
    public delegate IntPtr HwndSourceHook(IntPtr hwnd, int msg, IntPtr wParam, IntPtr lParam, ref bool handled);
}

namespace System.Windows.Input
{
    public class CanExecuteRoutedEventArgs : EventArgs { }
    public delegate void CanExecuteRoutedEventHandler(object sender, CanExecuteRoutedEventArgs e);
}
